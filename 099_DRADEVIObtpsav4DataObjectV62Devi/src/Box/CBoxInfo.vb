' Describes one box as a set of string fields plus nested CCommonBoxInf and CCreateInf objects and
' an edit-state flag, and is the element type of the user, relay and bulletin-board box lists.
' Copy and Equals walk the same fields and hand the nested objects to their own Copy and Equals,
' so a new field has to be added in all three places. A shared list of column names, filled once
' by the static constructor, feeds GetPackageHeader, and GetPackageDataRecord writes values in
' that column order. The state checks read nothing but the edit flag.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace Box
    ''' <summary>
    ''' Boxオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("BoxInfo")>
    Public Class CBoxInfo
        ''' <summary>
        ''' BoxID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myBoxID As String
        ''' <summary>
        ''' Box名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myName As String
        ''' <summary>
        ''' 共通箱情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myComInf As CCommonBoxInf
        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myPassword As String
        ''' <summary>
        ''' 検索キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySearchKey As String
        ''' <summary>
        ''' 常時利用
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myWellUse As String
        ''' <summary>
        ''' 暗号化対象の通信に必要なパスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCommunicationPassword As String
        ''' <summary>
        ''' 文書消去設定の削除するまでの期間の指定、未指定の場合の規定値は0(未設定)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myLifeTime As String
        ''' <summary>
        ''' 作成情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCreateInf As CCreateInf
        ''' <summary>
        ''' パスワード誤り回数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myValidPassword As String
        ''' <summary>
        ''' 文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNumberOfFile As String
        ''' <summary>
        ''' サーバー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myServerName As String
        ''' <summary>
        ''' オブジェクトＩＤ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myTrackID As String
        ''' <summary>
        ''' 編集状態フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' 起動時自動文書変換ボックスフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myGenFormatAutoCnv As String
        ''' <summary>
        ''' 上書き
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 上書き禁止
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' BoxID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property
        ''' <summary>
        ''' Box名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 共通箱情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                myComInf = value
            End Set
        End Property
        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>
        ''' 検索キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
        ''' <summary>
        ''' 常時利用
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化対象の通信に必要なパスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal value As String)
                myCommunicationPassword = value
            End Set
        End Property
        ''' <summary>
        ''' 文書消去設定の削除するまでの期間の指定、未指定の場合の規定値は0(未設定)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property
        ''' <summary>
        ''' 作成情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                myCreateInf = value
            End Set
        End Property
        ''' <summary>
        ''' パスワード誤り回数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal value As String)
                myValidPassword = value
            End Set
        End Property
        ''' <summary>
        ''' 文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal value As String)
                myNumberOfFile = value
            End Set
        End Property
        ''' <summary>
        ''' サーバー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property
        ''' <summary>
        ''' オブジェクトＩＤ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property
        ''' <summary>
        ''' 編集状態フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' 起動時自動文書変換ボックスフラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                myGenFormatAutoCnv = value
            End Set
        End Property
        ''' <summary>
        ''' CBoxInfoコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string is set to a non-Nothing value and both nested objects are created here,
            ' because Copy calls ComInf.Copy and CreateInf.Copy and Equals calls String.Equals on
            ' Me's fields; a fresh box can therefore be copied and compared without an exception.
            ' XmlSerializer needs this public parameterless constructor and runs it before
            ' applying values from the XML, so any element missing from the XML keeps the default
            ' set here.
            myBoxID = ""
            myComInf = New CCommonBoxInf
            myPassword = ""
            ' A new box gets the search key "Other", WellUse "False" and LifeTime "0", the not-set
            ' value named in the field comment; these stay strings, so Equals treats "0" and "00"
            ' as different.
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""
            myName = ""
            ' NotRegistered is in none of the case lists of IsEntry, IsEdited, IsError or
            ' IsDeleted, so a newly built box answers False to every state check, IsExist
            ' included, until EditFlag is set.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            ' The auto-conversion flag is stored as the text COMMON_OFF; IsGenFormatAutoCnv
            ' converts between this string and a Boolean using the same two constants.
            myGenFormatAutoCnv = COMMON_OFF
        End Sub
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo
            ' EditFlag is copied as well, so IsEntry, IsEdited, IsError, IsExist and IsDeleted
            ' give the same result on the clone as on the source.
            ' ItemByBoxId, ItemByOwner, ItemByTrackID and the list Copy methods all
            ' go through this. ComInf and CreateInf are cloned through their own Copy, and a
            ' Nothing in either throws here.
            Dim clone As CBoxInfo = New CBoxInfo
            With clone
                .BoxID = Me.BoxID
                .Name = Me.Name
                .ComInf = Me.ComInf.Copy
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                .EditFlag = Me.EditFlag
            End With
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' Compares fourteen fields in declaration order and returns False at the first
            ' difference. EditFlag is not among them, so two boxes that differ only in edit state
            ' are equal. objInfo must not be Nothing, since the first read of .BoxID would throw,
            ' and a string field on Me that is Nothing throws as well, because String.Equals is
            ' called on Me's value.
            With objInfo
                If Not Me.BoxID.Equals(.BoxID) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                ' ComInf and CreateInf are typed properties, so this call and the CreateInf one
                ' below bind to the CCommonBoxInf and CCreateInf Equals overloads, which compare
                ' contents rather than references.
                If Not Me.ComInf.Equals(.ComInf) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.SearchKey.Equals(.SearchKey) Then
                    Return False
                End If
                If Not Me.WellUse.Equals(.WellUse) Then
                    Return False
                End If
                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then
                    Return False
                End If
                If Not Me.LifeTime.Equals(.LifeTime) Then
                    Return False
                End If
                If Not Me.CreateInf.Equals(.CreateInf) Then
                    Return False
                End If
                If Not Me.ValidPassword.Equals(.ValidPassword) Then
                    Return False
                End If
                If Not Me.NumberOfFile.Equals(.NumberOfFile) Then
                    Return False
                End If
                If Not Me.ServerName.Equals(.ServerName) Then
                    Return False
                End If
                If Not Me.TrackID.Equals(.TrackID) Then
                    Return False
                End If
                ' GenFormatAutoCnv is compared as stored text, so an empty value and "Off" differ
                ' here even though IsGenFormatAutoCnv reads both as False, and that getter
                ' rewrites the empty value to "Off".
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        '''  パッケージヘッダーに書き込むデータの項目名リスト
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' 静的コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            'BoxID
            m_PackageDataName.Add("BoxInfoBoxID")
            'Boxの作成者
            m_PackageDataName.Add("BoxOwnerUserName")
            'サーバー情報
            m_PackageDataName.Add("BoxOwnerServerIndex")
            'サーバー情報
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            '起動時自動文書変換
            m_PackageDataName.Add("CreateConditionAuto")
            'Box名称
            m_PackageDataName.Add("BoxInfoBoxName")
            'パスワード
            m_PackageDataName.Add("BoxInfoBoxPassword")
            '検索キー
            m_PackageDataName.Add("BoxInfoSearchKey")
            '文書消去設定(配布ファイルの場合は定期削除日時のみ指定)(日)
            m_PackageDataName.Add("BoxInfoLifeTime")
            '文書消去設定(配布ファイルの場合は定期削除日時の分の項目のみ指定)(分)
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")
        End Sub
        ''' <summary>
        ''' パッケージヘッダーに書き込むデータを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' The shared constructor has filled the name list before the first call, so the list
            ' holds ten names and is never empty here. Names 0 to Count-2 are each followed by a
            ' tab and the last one is appended alone. With ten names the loop covers indices 0 to
            ' 8, index 9, BoxInfoLifeTimeMinute, ends the string, and the header has ten columns
            ' separated by nine tabs.
            Dim sText As New StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sText.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            sText.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sText.ToString
        End Function
        ''' <summary>
        ''' パッケージデータに書き込むデータを返す
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Writes one value per header column in the header's order, each followed by a tab.
            ' Only BoxID, CreateInf.UserName, Name, Password and SearchKey come from this box. The
            ' two server columns and the two life-time columns are written empty, and the
            ' auto-conversion column is always the constant Boolean.TrueString, "True", whatever
            ' GenFormatAutoCnv holds. Example: BoxID "12", user "u", name "N", an empty password
            ' and key "Other" give 12, u, empty, empty, True, N, empty, Other, empty, empty.
            ' CreateInf must not be Nothing.
            Dim sText As New StringBuilder
            '"BoxID"
            sText.Append(Me.BoxID & vbTab)
            'Boxの作成者
            sText.Append(Me.CreateInf.UserName & vbTab)
            'サーバー情報(カンマ)
            sText.Append(vbTab)
            'サーバー情報(カンマ)
            sText.Append(vbTab)
            '起動時Box変換
            sText.Append(Boolean.TrueString & vbTab)
            'Box名称
            sText.Append(Me.Name & vbTab)
            'パスワード
            sText.Append(Me.Password & vbTab)
            '検索キー
            sText.Append(Me.SearchKey & vbTab)
            '文書消去設定(配布ファイルの場合は定期削除日時のみ指定)(日)
            sText.Append(vbTab)
            '文書消去設定(配布ファイルの場合は定期削除日時の分の項目のみ指定)(分)
            sText.Append(vbTab)
            Return sText.ToString
        End Function
        ''' <summary>
        ''' エントリーか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>エラー以外True</remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended, Deleted and Registered count as entries, so this is IsEdited
            ' plus the Registered state; NotRegistered, OnError, OnErrorDuplicate and any other
            ' value fall to Case Else and give False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted, _
                     CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 編集されているか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Registered is left out, so only Modified, Appended and Deleted count as edited;
            ' CUserBoxList.IsEdited turns True as soon as one of its boxes is in any of these
            ' three states.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' エラーか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' The two error states share no value with the IsEntry states, so for any flag at most
            ' one of IsEntry and IsError is True.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 登録されているか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>trueならエントリーかエラー</remarks>
        Public Function IsExist() As Boolean
            ' Because the entry and error states never overlap, this is True exactly for Modified,
            ' Appended, Deleted, Registered, OnError and OnErrorDuplicate, and False for
            ' NotRegistered. Or evaluates both calls, and both only read the flag.
            Return (IsEntry() = True) Or (IsError() = True)
        End Function
        ''' <summary>
        ''' 削除されているか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted is the only flag that gives True. Such a box also passes IsEntry, IsEdited
            ' and IsExist, so those checks alone do not leave deleted boxes out.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the auto-conversion state is
        ''' serialized only through the GenFormatAutoCnv string, and this property converts between
        ''' the two.
        ''' </summary>
        <XmlIgnore()> Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' The getter can change state: an empty or Nothing flag is replaced by COMMON_OFF
                ' in the field, so after one read GenFormatAutoCnv returns "Off" and an Equals
                ' against a box still holding the empty value becomes False.
                If String.IsNullOrEmpty(Me.myGenFormatAutoCnv) Then
                    '起動時自動文書変換ボックスフラグにNULLが入っていたらOFFにする
                    Me.myGenFormatAutoCnv = CBoxInfo.COMMON_OFF
                End If
                ' Only the exact, case-sensitive text "On" gives True; "on", "ON", "True" or any
                ' other value reads as False and is left unchanged.
                If Me.myGenFormatAutoCnv.Equals(CBoxInfo.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so after any assignment through this
                ' property the string is exactly "On" or "Off".
                If value = True Then
                    Me.myGenFormatAutoCnv = CBoxInfo.COMMON_ON
                Else
                    Me.myGenFormatAutoCnv = CBoxInfo.COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
