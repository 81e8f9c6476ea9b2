' Describes one group address-book entry: a group number, a name, a send-group kind ("Scan" or
' "Fax"), the list of member entry numbers, a target model, reference-permission data, icon
' settings and an edit flag for its editing state. The edit flag drives IsEntry, IsEdited, IsError
' and IsExist, which the collection uses to count and check entries. Copy and Equals reach into
' the nested list and permission objects through their own Copy and Equals. SetDefault resets the
' entry either wholly or while keeping its number and state. The shared package-data methods turn
' groups into a tab-separated header plus one record line per group, with columns in matching
' order.
Imports System
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine


Namespace Address
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr
#Region "メンバ変数"
        ''' <summary>
        ''' Kept as a string; DispGroupAbbrNo gives its zero-padded form, and the collection's
        ''' ContainsKey matches on this value exactly.
        ''' </summary>
        Private myGroupAbbrNo As String = ""     ' グループアドレス帳番号
        Private myName As String = ""            ' 名称

        Private mySendGroup As String = ""      ' 送信用グループ種別
        Private myAbbrNoList As CAbbrNoList = New CAbbrNoList()    ' 申込番号一覧
        ''' <summary>
        ''' New objects start as not registered, so IsEntry, IsEdited and IsError all return False
        ''' until the flag is changed.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered      ' 編集状態
        Private myModel As String = Model_Monochrome     ' 対象機種
        ''' <summary>
        ''' Created here and reset in place by SetDefault, so the same object stays attached for the
        ''' life of the group unless the property is assigned.
        ''' </summary>
        Private myReferLicence As CReferLicence = New CReferLicence() ' 参照権限情報
        ''' <summary>
        ''' Starts empty, while SetDefault sets "Public", so a new object and a reset one differ in
        ''' this field.
        ''' </summary>
        Private myAddressKind As String = ""   ' アドレス帳種別
        Private myImageType As String = IMAGE_ICON ' クリックリスト画像種類
        Private myIconID As String = "1" ' クリックリストアイコン番号

#End Region

#Region "定数"
        Public Const Model_Monochrome As String = "Monochrome" ' 一体型DCS
        Public Const Model_Color As String = "Color" ' 一体型DCS-Color
        Public Const SEND_GROUP_SCAN As String = "Scan" ' 送信用グループ区分
        Public Const SEND_GROUP_FAX As String = "Fax" ' 送信用グループ区分
        ''' <summary>
        ''' DispGroupAbbrNo pads shorter numbers to this width with leading zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3 ' グループ番号の桁数
        Public Const IMAGE_NOTSET As String = "NotSet" ' 未設定
        Public Const IMAGE_ICON As String = "Icon" ' 単色アイコン画像
#End Region

#Region "プロパティ"

        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlArrayItem names each element of the list AbbrNo in the serialized XML.
        ''' </summary>
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>copy</returns>
        Public Function Copy() As CGroupAbbr
            ' EditFlag is copied along with the number, so a copy keeps the same edit state;
            ' AbbrNoList and ReferLicence go through their own Copy so the copy shares neither
            ' object.
            Dim objNew As New CGroupAbbr()
            With objNew
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy()
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return objNew
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' equals
        ''' </summary>
        ''' <param name="objInfo">target object</param>
        ''' <returns>rc  True = all same data.  False=not same data.</returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' EditFlag is not compared, so two groups with the same data but different edit states
            ' count as equal. objInfo and every compared string must be non-Nothing, and the first
            ' mismatch returns False.
            With objInfo
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.SendGroup.Equals(.SendGroup) Then Return False
                If Not Me.AbbrNoList.Equals(.AbbrNoList) Then Return False
                If Not Me.Model.Equals(.Model) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
                If Not Me.ImageType.Equals(.ImageType) Then Return False
                If Not Me.IconID.Equals(.IconID) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "初期化"
        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">TRUE=クラス自体をクリア、FALSE=一部初期化(項目の一部を初期化する)</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' True also clears the number and the edit flag, returning the entry to unregistered;
            ' False keeps both, so the entry keeps its slot and state while its contents are
            ' reset.
            If _DoInit Then
                Me.myGroupAbbrNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If

            Me.myName = ""
            Me.mySendGroup = ""
            ' The list is replaced by a new instance, so a caller still holding the old list keeps
            ' its members, whereas ReferLicence is reset in place and stays the same object.
            Me.myAbbrNoList = New CAbbrNoList()
            Me.myModel = Model_Monochrome
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"
            Me.myImageType = IMAGE_ICON
            Me.myIconID = "1"
        End Sub
#End Region

#Region "番号"
        ''' <summary>
        ''' グループ番号:3桁0パディング
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Example: "7" becomes "007" and "12" becomes "012"; "1234" is already longer than
                ' three digits and comes back unchanged; an empty or non-numeric number gives "".
                If IsNumeric(Me.myGroupAbbrNo) Then
                    Return (Me.myGroupAbbrNo).PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ("")
                End If
            End Get
        End Property
#End Region

#Region "利用状態判定"
        ''' <summary>
        ''' メモリに登録されている（未登録状態ではない）
        ''' </summary>
        ''' <returns>TRUE=登録されている、FALSE=登録されていない</returns>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as stored; Deleted and NotRegistered do not,
            ' and error states fall through to the final False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
                    Return False
                Case EEditFlag.NotRegistered
                    Return False
            End Select

            Return False
        End Function
        ''' <summary>
        ''' 編集されたもの（登録、編集、削除)されている
        ''' </summary>
        ''' <returns>TRUE=編集されている、FALSE=編集されていない</returns>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited because the deletion is a pending change, while Registered
            ' is settled; error states fall through to False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case EEditFlag.Registered
                    Return False
                Case EEditFlag.NotRegistered
                    Return False
            End Select

            Return False
        End Function
        ''' <summary>
        ''' エラー状態である
        ''' </summary>
        ''' <returns>TRUE=エラー、FALSE=正常な状態</returns>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors; every other flag value gives
            ' False.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 存在する = 登録確定された、編集された、エラー状態である
        ''' </summary>
        ''' <remarks>
        ''' ・内部処理用。ユーザーにこの状態、という意味で見せてはいけない。
        ''' </remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. An entry in an error state fails IsEntry but still exists
            ' here, so existence covers Modified, Appended, Registered, OnError and
            ' OnErrorDuplicate, and never Deleted or NotRegistered.
            Dim rc As Boolean = Me.IsEntry() Or Me.IsError() ' エントリ、エラーであればTrue
            Return rc
        End Function
#End Region

#Region "その他プロパティ"
        ''' <summary>
        ''' Matches the exact constant text, so any other string, including "" after SetDefault or a
        ''' lower-case "scan", maps to DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Both checks go through WhatIsMySendGroup, so a value that maps to DoNotCare makes both
        ''' return False.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Scan Then Return True
            Return False
        End Function
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then Return True
            Return False
        End Function
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case Me.myModel
                Case Model_Monochrome
                    Return TargetModelType.Monochrome
                Case Model_Color
                    Return TargetModelType.Color
            End Select
        End Function
#End Region

#Region "パッケージデータ用"
        ''' <summary>
        ''' パッケージデータ項目
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection()

        ''' <summary>
        ''' Runs once, before the class is first used, and fills the ten column names in the order
        ''' GetPackageDataRecord writes its fields; adding or moving a column means changing both
        ''' places together.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
        End Sub

        ''' <summary>
        ''' パッケージデータのヘッダーを取得する（タブ区切りの文字列）
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New StringBuilder
            Dim i As Integer
            ' Writes every name but the last followed by a tab, then the last one bare, so ten
            ' names give nine tabs and no trailing tab.
            For i = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
            Next
            sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' パッケージデータのレコードを取得する（タブ区切りの文字列）
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sb As New StringBuilder
            sb.Append(Me.GroupAbbrNo & ControlChars.Tab)
            sb.Append(Me.Name & ControlChars.Tab)
            ' The SendGroup column always gets the fixed text "Send", whatever the SendGroup
            ' property holds.
            sb.Append("Send" & ControlChars.Tab)
            sb.Append(Me.ReferLicence.UseReferLicence & ControlChars.Tab)
            sb.Append(Me.ReferLicence.ReferGroupNo & ControlChars.Tab)
            sb.Append(Me.ReferLicence.ReferPossibleLevel & ControlChars.Tab)
            ' Member numbers are joined with colons: a list of 1, 5, 9 gives "1:5:9", a single
            ' entry gives "1", and an empty list leaves the column empty between its tabs.
            Dim sb1 As New StringBuilder
            Dim i As Integer
            For i = 0 To Me.AbbrNoList.Count - 2
                sb1.Append(Me.AbbrNoList(i) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                sb1.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            sb.Append(sb1.ToString())
            sb.Append(ControlChars.Tab)
            ' The AddressKind column always gets the fixed text "Public", whatever the AddressKind
            ' property holds.
            sb.Append("Public" & ControlChars.Tab)
            sb.Append(Me.ImageType & ControlChars.Tab)
            sb.Append(Me.IconID)
            Return sb.ToString()
        End Function

#End Region

    End Class
End Namespace
