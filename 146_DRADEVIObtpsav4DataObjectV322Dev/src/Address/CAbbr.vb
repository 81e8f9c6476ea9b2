' Holds one address-book entry as an XML-serializable record with the type name "Abbr", and turns
' it into tab-separated rows of an address registration file. The shared constructor fixes the 55
' column names that GetPackageHeader emits, and GetPackageDataRecord walks a parallel list of 55
' property paths, so entry i of both lists must describe the same column. Nested send, fax and
' licence settings live in child objects: Copy duplicates them through their own Copy, and
' SetDefault resets them in place. EditFlag drives the IsEntry, IsEdited, IsError and IsExist
' checks, and the WhatIsMy functions map the SendMode, SendGroup and Model strings to enums.
' S/MIME certificate data is exported through its own four-column header and record.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility


Namespace Address

    '********************************************************************************
    ' BHC用アドレス帳レコードクラス(単体)
    '
    ' [概要]
    '   BHC用アドレス帳レコード情報を格納するクラス
    '
    ' [メソッド一覧]
    ' Public
    '   Copy()                  :コピー
    '   Equals()                :同一チェック
    '   GetKeyString()          :キー文字列取得
    '   GetPackageHeader()      :ヘッダー取得
    '   GetPackageDataRecord()  :データレコード取得
    '   SetDefault()            :デフォルトセット
    '   WhatIsMySendMode()      :SendModeの種類を取得
    '   取得できる情報はゲッターを参照
    '   設定できる情報はセッターを参照
    ' Protected
    ' Private
    '
    ' [備考]
    '   無し
    '
    ' [作成日]  2005/08/15
    ' [変更履歴]
    '   2005/08/15
    '********************************************************************************
    <System.Xml.Serialization.XmlType("Abbr")> _
    Public Class CAbbr
#Region " メンバー定数宣言 & enum宣言 for 0.13"
#End Region
#Region " メンバー変数宣言"

        ' アドレス登録ファイルの中のデータレコードを構成
        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private mySearchKey As String = ""
        ''' <summary>
        ''' Kept as a String even though it is set from a Boolean. VB converts False to "False", so
        ''' a fresh record holds "False" rather than "". IsWellUse is the Boolean view of this same
        ''' field.
        ''' </summary>
        Private myWellUse As String = False
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' The three child objects are created here, so a new record never holds Nothing for them.
        ''' Equals, GetKeyString and SetDefault call into them without checking for Nothing.
        ''' </summary>
        Private mySendConfiguration As New CSendConfiguration
        Private myFaxConfiguration As New CFaxConfiguration
        ''' <summary>
        ''' The state that IsEntry, IsEdited, IsError and IsExist classify. A new record starts as
        ''' NotRegistered, which none of the Entry, Edited or Error sets contain.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Private myReferLicence As New CReferLicence
        ''' <summary>
        ''' Compared by Equals, copied by Copy and reset to "Public" by SetDefault. It is not one of
        ''' the exported package columns.
        ''' </summary>
        Private myAddressKind As String = "Public"  'アドレス帳種別 Public:共通 Personal:個人

        ''' <summary>
        ''' Marked XmlIgnore through its property, so it is never serialized. Copy and Equals do not
        ''' carry or compare it, and SetDefault clears it whether or not _DoInit is set.
        ''' </summary>
        Private myOldAbbrNo As String = ""

        ''' <summary>
        ''' Shared by every instance and filled once in the shared constructor. GetPackageHeader
        ''' reads it, and its order must match the path array in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection      '出力時のヘッダー順を決定する

        '15296から追加:プリファレンスがDataInterfaceの>ver0.05でコンパイルされるため
        Public Const LENGTH_NUMBER As Integer = 4

#End Region

#Region " メンバー定数宣言 & enum宣言 for 0.12"
#End Region
#Region " プロパティ宣言"

        ''' <summary>
        ''' Without XmlIgnore, each of these read/write properties is written by XmlSerializer under
        ''' its own name. Only the properties marked XmlIgnore further down stay out of the XML.
        ''' </summary>
        Property AbbrNo() As String
            Get
                Return Me.myAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myAbbrNo = Value
            End Set
        End Property
        Property Name() As String
            Get
                Return (Me.myName)
            End Get
            Set(ByVal Value As String)
                Me.myName = value
            End Set
        End Property
        Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal Value As String)
                Me.mySearchKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Raw string form of the flag, as serialized. Equals compares it case-insensitively, while
        ''' GetKeyString embeds it exactly as stored.
        ''' </summary>
        Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal Value As String)
                Me.myWellUse = Value
            End Set
        End Property
        Property EnableCommunicationSetting() As String
            Get
                Return (Me.myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As String)
                Me.myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given reference without copying it. Copy is the method that
        ''' produces independent child objects.
        ''' </summary>
        Property SendConfiguration() As CSendConfiguration
            Get
                Return (mySendConfiguration)
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Property ReferLicence() As CReferLicence
            Get
                Return (myReferLicence)
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property


#End Region

#Region " コンストラクタ定義"
#End Region

#Region " メソッド宣言"

        ''' <summary>
        ''' Deep copy of the serialized state: the child objects are duplicated through their own
        ''' Copy, so editing the copy's settings does not touch this record. OldAbbrNo,
        ''' IsLinkedToTsi and IsLinkedToForward are not copied and stay at their defaults on the new
        ''' record.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim wkObjInfo As New CAbbr
            With wkObjInfo
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
            End With
            Return (wkObjInfo)
        End Function


        ''' <summary>
        ''' Overload that compares content field by field and returns at the first difference.
        ''' EditFlag, OldAbbrNo and the two link flags are not compared. objInfo and every compared
        ''' string on this record must not be Nothing, because each test calls a method on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            With objInfo

                If (Me.AbbrNo.Equals(.AbbrNo) = False) Then
                    Return (False)
                End If
                If (Me.Name.Equals(.Name) = False) Then
                    Return (False)
                End If
                If (Me.SearchKey.Equals(.SearchKey) = False) Then
                    Return (False)
                End If

                ' ToUpper on both sides makes "True" and "TRUE" count as equal. The other string
                ' fields are compared exactly.
                If Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then
                    Return False
                End If

                If (Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False) Then
                    Return (False)
                End If
                If (Me.SendConfiguration.Equals(.SendConfiguration) = False) Then
                    Return (False)
                End If
                If (Me.FaxConfiguration.Equals(.FaxConfiguration) = False) Then
                    Return (False)
                End If
                If (Me.ReferLicence.Equals(.ReferLicence) = False) Then
                    Return (False)
                End If
                If (Me.AddressKind.Equals(.AddressKind) = False) Then
                    Return False
                End If

            End With
            Return (True)
        End Function

        ''' <summary>
        ''' Builds a content key from Name, SearchKey, WellUse and the address key, joined by CRLF.
        ''' AbbrNo is not part of it, so two records with different numbers but the same content
        ''' give the same key. For example, Name "Sales", SearchKey "Other" and WellUse "False" give
        ''' "Sales", CRLF, "Other", CRLF, "False", CRLF, followed by the address part.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim wkStringBuilder As New System.Text.StringBuilder
            With wkStringBuilder
                .Append(Name)
                .Append(vbCrLf)
                .Append(SearchKey)
                .Append(vbCrLf)
                .Append(WellUse)
                .Append(vbCrLf)
                ' Assumes AddressInfo is not Nothing inside SendConfiguration.
                .Append(SendConfiguration.AddressInfo.GetKeyString)
            End With
            Return (wkStringBuilder.ToString)
        End Function

        ''' <summary>
        ''' Runs once, before the first use of CAbbr. It fills the shared column-name list used by
        ''' GetPackageHeader. Adding, removing or reordering a name here needs the same change in
        ''' the path array of GetPackageDataRecord, or values will land under the wrong headers.
        ''' </summary>
        Shared Sub New()
            Dim wkStr As New System.Collections.Specialized.StringCollection
            m_PackageDataName = wkStr
            wkStr.Add("AbbrNo")
            wkStr.Add("Name")
            wkStr.Add("SearchKey")
            wkStr.Add("WellUse")
            wkStr.Add("SendMode")
            wkStr.Add("UseReferLicence")
            wkStr.Add("ReferPossibleLevel")
            wkStr.Add("ReferGroupNo")
            wkStr.Add("EMailTo")
            wkStr.Add("FTPUser")
            wkStr.Add("FTPPassword")
            wkStr.Add("FTPFolder")
            wkStr.Add("FTPAddress")
            wkStr.Add("FTPPortNo")
            wkStr.Add("FTPProxy")
            wkStr.Add("FTPAnonymous")
            wkStr.Add("FTPPassive")
            wkStr.Add("SMBHost")
            wkStr.Add("SMBUser")
            wkStr.Add("SMBPassword")
            wkStr.Add("SMBFolder")
            wkStr.Add("BoxName")
            wkStr.Add("BoxID")
            wkStr.Add("FaxPhoneNumber")
            wkStr.Add("IfaxTo")
            wkStr.Add("SipFaxPhoneNumber")
            wkStr.Add("IPAddressFaxHost")
            wkStr.Add("IPAddressFax PortNo")
            wkStr.Add("SmimeData")
            wkStr.Add("FaxCapability")
            wkStr.Add("FaxCommLineAuto")
            wkStr.Add("FaxCommLineLine")
            wkStr.Add("FaxOverseas")
            wkStr.Add("FaxECM")
            wkStr.Add("FaxV34Modem")
            wkStr.Add("FaxCheck")
            wkStr.Add("NetworkFaxModel")
            wkStr.Add("IfaxCapability")
            wkStr.Add("Resol200_100")
            wkStr.Add("Resol200_200")
            wkStr.Add("Resol400_400")
            wkStr.Add("Resol600_600")
            wkStr.Add("FaxOriginalWidth1")
            wkStr.Add("FaxOriginalWidth2")
            wkStr.Add("FaxOriginalWidth3")
            wkStr.Add("Compression_Mh")
            wkStr.Add("Compression_Mr")
            wkStr.Add("Compression_Mmr")
            wkStr.Add("WebDavUser")
            wkStr.Add("WebDavPassword")
            wkStr.Add("WebDavFolder")
            wkStr.Add("WebDavAddress")
            wkStr.Add("WebDavPortNo")
            wkStr.Add("WebDavProxy")
            wkStr.Add("WebDavSsl")
        End Sub

        ''' <summary>
        ''' Joins every column name with a Tab and adds no trailing Tab. The loop stops one short,
        ''' at Count - 2, and the last name is appended separately. With 55 names this gives 54
        ''' tabs. The list is never empty because the shared constructor fills it.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim wkStringBuilder As New System.Text.StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                wkStringBuilder.Append(m_PackageDataName(i) + ControlChars.Tab)
            Next
            wkStringBuilder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return (wkStringBuilder.ToString)


        End Function

        ''' <summary>
        ''' Fixed four-column header that matches the fields GetSmimePackageDataRecord writes, in
        ''' the same order.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return ("AddressType" + ControlChars.Tab + _
                    "AddressNo" + ControlChars.Tab + _
                    "CertSize" + ControlChars.Tab + _
                    "CertData")
        End Function


        ''********************************************************************************
        '' GetSmimePackageDataRecord
        ''[機能]   S/MIME証明書の1行に表される情報を取得する
        ''[備考]   
        ''********************************************************************************
        Public Function GetSmimePackageDataRecord() As String
            Dim wData As String
            Dim wLen As Integer = 0
            ' The certificate is read once into wCertData. When it is Nothing, the size column
            ' stays 0, and the value is still handed to ConvertHexDataToMimeData.
            Dim wCertData As String = SendConfiguration.AddressInfo.CertificationData

            If (SendConfiguration.AddressInfo.CertificationData IsNot Nothing) Then
                ' Two hex characters make one byte, so the length is halved: 256 characters give
                ' 128. CInt rounds halves to even, so an odd length such as 5 gives 2.5, which
                ' becomes 2.
                wLen = CInt(wCertData.Length / 2)
            End If

            ' Writes the literal "Abbr" as the address type, then the number, the byte count and
            ' the converted certificate, separated by tabs.
            wData = "Abbr" & ControlChars.Tab & _
                    AbbrNo & ControlChars.Tab & _
                    CStr(wLen) & ControlChars.Tab & _
                    ConvertHexDataToMimeData(wCertData)

            Return wData
        End Function

        ''' <summary>
        ''' Produces one data row that lines up with GetPackageHeader. Each dotted path is handed to
        ''' GetValueByPath with this record as the root, and the results are joined by tabs.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim wkStringBuilder As New System.Text.StringBuilder
            ' Position i here must describe the same column as entry i of m_PackageDataName. For
            ' example, index 4, "SendConfiguration.AddressInfo.SendMode", sits under the
            ' "SendMode" header.
            Dim wstr() As String = {"AbbrNo", _
                                    "Name", _
                                    "SearchKey", _
                                    "WellUse", _
                                    "SendConfiguration.AddressInfo.SendMode", _
                                    "ReferLicence.UseReferLicence", _
                                    "ReferLicence.ReferPossibleLevel", _
                                    "ReferLicence.ReferGroupNo", _
                                    "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.User", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.Password", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.Address", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                                    "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                                    "SendConfiguration.AddressInfo.SmbMode.Host", _
                                    "SendConfiguration.AddressInfo.SmbMode.User", _
                                    "SendConfiguration.AddressInfo.SmbMode.Password", _
                                    "SendConfiguration.AddressInfo.SmbMode.Folder", _
                                    "SendConfiguration.AddressInfo.BoxMode.Name", _
                                    "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                                    "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                                    "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                                    "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                                    "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                                    "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                                    "SendConfiguration.AddressInfo.SmimeData", _
                                    "FaxConfiguration.FaxCommonMode.FaxCapability", _
                                    "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
                                    "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                                    "FaxConfiguration.FaxCommonMode.Overseas", _
                                    "FaxConfiguration.FaxCommonMode.Ecm", _
                                    "FaxConfiguration.FaxCommonMode.V34Modem", _
                                    "FaxConfiguration.FaxCommonMode.Check", _
                                    "FaxConfiguration.NetworkFaxMode.Model", _
                                    "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                                    "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
                                    "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                                    "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                                    "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                                    "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
                                    "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                                    "SendConfiguration.AddressInfo.WebDavMode.User", _
                                    "SendConfiguration.AddressInfo.WebDavMode.Password", _
                                    "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                                    "SendConfiguration.AddressInfo.WebDavMode.Address", _
                                    "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
                                    "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                                    "SendConfiguration.AddressInfo.WebDavMode.Ssl"}
            Dim wvalue As String

            For i As Integer = 0 To wstr.Length - 1
                wvalue = wstr(i)
                wkStringBuilder.Append(GetValueByPath(Me, wvalue))
                ' Skips the Tab after the last value, so 55 values give 54 separators, the same as
                ' the header.
                If (i <> wstr.Length - 1) Then
                    wkStringBuilder.Append(ControlChars.Tab)
                End If
            Next

            Return (wkStringBuilder.ToString)

        End Function

        ''' <summary>
        ''' Clears the record's content. _DoInit = True also resets AbbrNo and EditFlag, which turns
        ''' the record back into an unnumbered, NotRegistered entry. False keeps the number and edit
        ''' state, so an existing slot can be emptied in place.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit = True) Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            ' The default search key is "Other", not "". After a reset, GetKeyString therefore
            ' starts with an empty name followed by "Other".
            mySearchKey = "Other"
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The child objects are reset in place rather than replaced, so any outside reference
            ' to them sees the reset values. IsLinkedToTsi and IsLinkedToForward are left
            ' unchanged.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()

            myAddressKind = "Public"
            OldAbbrNo = ""
        End Sub

#End Region


#Region " メソッド宣言"

        <System.Xml.Serialization.XmlIgnore()> _
        Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                Me.myOldAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' Display form of the number, excluded from XML. A numeric value is left-padded with zeros
        ''' to four characters, so "12" becomes "0012". Longer values such as "12345" are unchanged.
        ''' Non-numeric values and "" give "".
        ''' </summary>
        <XmlIgnore()> _
        ReadOnly Property DispAbbrNo() As String
            Get
                ' The width 4 is written as a literal here, with the same value as LENGTH_NUMBER.
                ' Changing one does not change the other.
                If IsNumeric(Me.myAbbrNo) Then
                    Return Me.myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Boolean view of the WellUse string, excluded from XML so that only WellUse is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Property IsWellUse() As Boolean
            Get
                ' Nothing and "" count as False, because CBool would throw on them.
                If IsNothing(Me.myWellUse) OrElse "".Equals(Me.myWellUse) Then
                    Return False
                End If
                ' CBool accepts "True"/"False" in any case and numeric strings, with "0" giving
                ' False and other numbers True. Any other text throws InvalidCastException.
                Return CBool(Me.myWellUse)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False", which WellUse then returns.
                Me.myWellUse = Value
            End Set
        End Property

        'エントリー(登録)されている場合、Trueを返す
        Public Function IsEntry() As Boolean
            ' Deleted is not an entry even though IsEdited counts it. NotRegistered and the error
            ' states are not entries either.
            Select Case EditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        '修正されている場合、Trueを返す
        Public Function IsEdited() As Boolean
            ' True for the states that carry unsaved changes, including Deleted. Registered alone
            ' counts as an entry but not as an edit.
            Select Case EditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function


        '不正なデータでアドレス帳に存在すると認められない場合、Trueを返す
        Public Function IsError() As Boolean
            ' Marks records that hold invalid or duplicate data. IsExist still counts these as
            ' possibly present.
            Select Case EditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        'アドレス帳が存在する可能性がある場合、Trueを返す
        'アドレス番号選択部分に作った後登録され補われる場合もあるのでそのチェックに利用する
        Public Function IsExist() As Boolean
            Dim wSw As Boolean

            ' Or evaluates both calls, not only the first. The result is True for Modified,
            ' Appended, Registered, OnError and OnErrorDuplicate, and False for NotRegistered and
            ' Deleted.
            wSw = (Me.IsEntry() Or Me.IsError())
            Return (wSw)
        End Function

        Public Function IsSendModeTypeBox() As Boolean
            ' Groups the three box variants so callers can test for any of them at once.
            Select Case Me.WhatIsMySendMode()
                Case SendModeType.Box, _
                     SendModeType.BoxBody, _
                     SendModeType.BoxFiery
                    Return (True)
            End Select
            Return (False)
        End Function

        Public Function WhatIsMySendMode() As SendModeType
            ' Exact string match on the stored mode. A string that matches no Case leaves the
            ' function without a Return, so it yields the SendModeType value 0. A SendMode of
            ' Nothing compares equal to "" in VB and maps to NotRegistered.
            Select Case Me.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return (SendModeType.Email)
                Case "Ftp"
                    Return (SendModeType.Ftp)
                Case "Smb"
                    Return (SendModeType.Smb)
                Case "Fax"
                    Return (SendModeType.Fax)
                Case "Box"
                    Return (SendModeType.Box)
                Case "Ifax"
                    Return (SendModeType.Ifax)
                Case "Abbr"
                    Return (SendModeType.Abbr)
                Case "GroupAbbr"
                    Return (SendModeType.GroupAbbr)
                Case "UniversalSend"
                    Return (SendModeType.UniversalSend)
                Case "None"
                    Return (SendModeType.None)
                ' The empty string is a separate state from "None": "" means no mode has been set,
                ' while "None" is an explicit mode.
                Case ""
                    Return (SendModeType.NotRegistered)
                Case "BoxBody"
                    Return (SendModeType.BoxBody)
                Case "BoxFiery"
                    Return (SendModeType.BoxFiery)
                Case "SipFax"
                    Return (SendModeType.SipFax)
                Case "IPAddressFax"
                    Return (SendModeType.IPAddressFax)
                Case "WebDav"
                    Return (SendModeType.WebDav)
            End Select
        End Function

        'スキャングループかファックスグループかを返す
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only "Scan" and "Fax" are recognised. Every other value, including "" and Nothing,
            ' is DoNotCare, so both IsSendGroupScan and IsSendGroupFax return False for it.
            Select Case Me.SendConfiguration.SendGroup
                Case "Scan"
                    Return (SendGroupType.Scan)
                Case "Fax"
                    Return (SendGroupType.Fax)
                Case Else
                    Return (SendGroupType.DoNotCare)
            End Select
        End Function

        ''スキャングループなら真を返す
        Public Function IsSendGroupScan() As Boolean
            Return (Me.WhatIsMySendGroup = SendGroupType.Scan)
        End Function

        ''ファックスグループなら真を返す
        Public Function IsSendGroupFax() As Boolean
            Return (Me.WhatIsMySendGroup = SendGroupType.Fax)
        End Function

        '対応するモデルを返す
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Only "Monochrome" and "Color" are mapped. Any other value falls out of the Select,
            ' and the function returns the TargetModelType value 0.
            Select Case Me.FaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return (TargetModelType.Monochrome)
                Case "Color"
                    Return (TargetModelType.Color)
            End Select
        End Function
#End Region

        ''' <summary>
        ''' Per the field comment, "Public" marks the shared book and "Personal" a personal one. The
        ''' setter accepts any string.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        Private m_IsLinkedToTsi As Boolean
        ''' <summary>
        ''' Runtime-only flag: excluded from XML, not copied, not compared and not reset by
        ''' SetDefault. A new instance starts with False.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        Private m_IsLinkedToForward As Boolean
        ''' <summary>
        ''' Runtime-only flag handled like IsLinkedToTsi: excluded from XML, not copied, not
        ''' compared, not reset, and False on a new instance.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

    End Class
End Namespace
