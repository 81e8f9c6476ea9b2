' Holds one group short-dial entry: its number, name, destination kind, list of short-dial
' numbers, target model, licence details and an edit flag. The class is serialized to XML under
' the DataObjectV30.Device.Address namespace. The constructor and SetDefault put the fields into a
' known non-null state, which Copy and Equals rely on when they call into the strings and the
' nested list and licence objects. The edit flag drives IsEntry, IsEdited, IsError and IsExist.
' WhatIsMySendGroup and WhatIsMyTargetModel turn the SendGroup and Model strings into enum values,
' so those strings must hold one of this class's constants to be recognised.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' グループ短縮データクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CGroupAbbr

#Region "フィールドの定義"
        ''' <summary>送信先種類:scan</summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"
        ''' <summary>送信先種類:fax</summary>
        Public Const SEND_GROUP_FAX As String = "Fax"

        ' 番号
        Private myGroupAbbrNo As String
        ' 名前
        Private myName As String
        ' 送信先種類
        Private mySendGroup As String
        ''' <summary>短縮番号リスト</summary>
        Private myAbbrNoList As CAbbrNoList
        ' 編集区分
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>対象機種</summary>
        Private myModel As String
        ''' <summary>使用ライセンス(追加情報)</summary>
        Private myReferLicence As CReferLicence
#End Region

#Region "プロパティの定義"
        ''' <summary>
        ''' 番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' 名前
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' 送信先種類
        ''' </summary>
        ''' <remarks>インスタンスの短縮種別（コード）</remarks>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        ''' <summary>短縮番号リスト</summary>
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        ''' <summary>編集区分</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>対象機種</summary>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        ''' <summary>使用ライセンス(追加情報)</summary>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "メソッド&定数の定義"

        ''' <summary>モノクロ機種</summary>
        Public Const Model_Monochrome As String = "Monochrome"
        ''' <summary>カラー機種</summary>
        Public Const Model_Color As String = "Color"

        ''' <summary>
        ''' 初期化(コンストラクタ)
        ''' </summary>
        ''' <remarks>番号、名前、リストは空でインスタンスを生成</remarks>
        Public Sub New()
            ' Starts the entry unregistered, with an empty number, name and destination kind, so
            ' DispGroupAbbrNo returns "" and WhatIsMySendGroup returns DoNotCare until values are
            ' set.
            myGroupAbbrNo = ""
            myName = ""
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' New entries default to the monochrome model, and SetDefault restores the same
            ' default.
            myModel = Model_Monochrome
            myReferLicence = New CReferLicence
        End Sub

        ''' <summary>
        ''' このオブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Function Copy() As CGroupAbbr
            ' Builds a new instance and copies each property onto it. The list and the licence are
            ' passed through their own Copy methods rather than assigned by reference; strings are
            ' immutable and can be shared as they are.
            Dim cComponents As New CGroupAbbr
            With cComponents
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy
            End With
            Copy = cComponents
        End Function

        ''' <summary>
        ''' オブジェクトの内容が一致するかを返す
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' Compares field by field and returns False at the first difference. EditFlag is not
            ' among the compared fields, so an entry still matches its copy after only the edit
            ' flag has changed.
            With objInfo
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.SendGroup.Equals(.SendGroup) Then Return False
                ' The list and licence comparisons defer to those types' own Equals methods.
                If Not Me.AbbrNoList.Equals(.AbbrNoList) Then Return False
                If Not Me.Model.Equals(.Model) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">番号、削除フラグを初期値に戻す場合指定</param>
        ''' <remarks></remarks>
        Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False the number and edit flag survive, so an existing slot can be
            ' emptied of content while keeping its identity and state; True also clears the number
            ' and marks the entry unregistered.
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            mySendGroup = ""
            ' The list is replaced by a new empty one, while the licence object is reset in place.
            ' Outside references to the old list therefore stop tracking this entry, but
            ' references to the licence still do.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
            myReferLicence.SetDefault()
        End Sub

        ''' <summary>
        ''' 表示用の番号の桁数
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        '''  表示文字列を"000"書式変換
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Example: "7" becomes "007" and "42" becomes "042". "1234" stays "1234" because
                ' PadLeft only adds characters. A non-numeric or empty number gives "", so
                ' unnumbered entries display blank.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
        ''' <summary>
        ''' 有効なデータかを返す
        ''' </summary>
        ''' <returns>True-有効なデータ</returns>
        ''' <remarks></remarks>
        Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as live entries; Deleted, NotRegistered and
            ' the two error flags do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Registered
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' データの編集を行ったかを返す
        ''' </summary>
        ''' <returns>True-編集された/False-変更なし</returns>
        ''' <remarks></remarks>
        Function IsEdited() As Boolean
            ' Unlike IsEntry, Registered counts as unchanged here and Deleted counts as edited, so
            ' a pending deletion is still reported as a change.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' チェックでエラーを返されたかを返す
        ''' </summary>
        ''' <returns>True-エラー状態</returns>
        ''' <remarks></remarks>
        Function IsError() As Boolean
            ' Both the general error flag and the duplicate error flag count as an error state.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        '''  有効なデータかを返す(エラーを含む)
        ''' </summary>
        ''' <returns>True-有効なデータ/エラー中データ</returns>
        ''' <remarks></remarks>
        Function IsExist() As Boolean
            ' The flag sets of IsEntry and IsError do not overlap, so this is True for exactly
            ' Modified, Appended, Registered, OnError and OnErrorDuplicate. Or evaluates both
            ' calls, and neither has side effects.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 送信先種類を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Matches the stored string against SEND_GROUP_SCAN and SEND_GROUP_FAX; any other
            ' text, including the empty default, maps to DoNotCare.
            Select Case Me.mySendGroup
                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' 送信先種類がScanを示しているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsSendGroupScan() As Boolean
            ' True only when WhatIsMySendGroup yields Scan, so a DoNotCare entry counts as neither
            ' Scan nor Fax.
            If Not (Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 送信先種類がFaxを示しているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsSendGroupFax() As Boolean
            If Not (Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 対象機種を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Recognises only the Model_Monochrome and Model_Color strings held in myModel.
            Select Case Me.myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function
#End Region

    End Class
End Namespace
