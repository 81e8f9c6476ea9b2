' Holds one address book entry: its number, name, reading, language, search key and frequent-use
' flag, plus nested send, fax and reference-license settings and an edit-state flag. The class is
' serialized to XML under the name "Abbr"; properties marked XmlIgnore are left out. Copy and
' Equals duplicate and compare entries field by field, passing the nested settings to their own
' Copy and Equals. For export, the shared column list built once by the shared constructor gives
' GetPackageHeader, and GetPackageDataRecord writes the values in the same column order, both
' tab-separated. The remaining helpers sort EditFlag into states and turn the stored send-mode,
' send-group and model strings into enum values.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Namespace Address
    ''' <summary>
    ''' XmlSerializer writes this type as an "Abbr" element, and the XmlIgnore properties below are
    ''' not included in it.
    ''' </summary>
    <XmlType("Abbr")> _
    Public Class CAbbr

#Region "メンバ変数"

        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds "True" or "False" as text. IsWellUse reads and writes it as a Boolean, and Equals
        ''' compares it without regard to case.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' IsEntry, IsEdited, IsError and IsExist all read this flag to decide the entry's state.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Private myReferLicence As CReferLicence
        Private myAddressKind As String
        ''' <summary>
        ''' Cleared by the constructor and SetDefault. Copy and Equals do not read it, and XmlIgnore
        ''' keeps it out of serialization.
        ''' </summary>
        Private myOldAbbrNo As String

        ''' <summary>
        ''' Shared column names for GetPackageHeader, filled once by the shared constructor. Each
        ''' position must match the same position in the path list in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' Width that DispAbbrNo pads a numeric entry number to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"
        ''' <summary>
        ''' Runtime-only link flags: they are not serialized, and Copy, Equals and SetDefault leave
        ''' them alone, so they start as False.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

#End Region

#Region "プロパティ"

        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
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
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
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
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property

#End Region

#Region "constructor"

        ''' <summary>
        ''' Creates the nested settings objects here so that Copy, Equals, GetKeyString and the
        ''' record builders can read through them without checking for Nothing.
        ''' </summary>
        Public Sub New()

            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' False is converted to the string "False", which is the form IsWellUse and Equals
            ' expect.
            myWellUse = False
            myEnableCommunicationSetting = ""
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            myEditFlag = EEditFlag.NotRegistered
            myReferLicence = New CReferLicence
            myAddressKind = "Public"
            myOldAbbrNo = ""
        End Sub
#End Region

#Region "Clone,Copy,clear"
        ''' <summary>
        ''' Builds a new entry with the scalar fields copied and the three nested objects copied
        ''' through their own Copy methods. OldAbbrNo and the two link flags are not copied, so they
        ''' keep their defaults in the new entry.
        ''' </summary>
        Public Function Copy() As CAbbr

            Dim abb As New CAbbr

            With abb

                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                .AddressKind = AddressKind

            End With

            Return abb

        End Function

        ''' <summary>
        ''' An overload that takes a CAbbr, not an override of Object.Equals. It stops at the first
        ''' field that differs. Every string field is compared by exact match except WellUse, so
        ''' "true" and "True" count as equal. Passing Nothing, or holding a Nothing string field,
        ''' raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            With objInfo

                If AbbrNo.Equals(.AbbrNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If Furigana.Equals(.Furigana) = False Then Return False
                If Language.Equals(.Language) = False Then Return False
                If SearchKey.Equals(.SearchKey) = False Then Return False
                ' ToUpper on both sides ignores case, so a value written as CStr(True) matches one
                ' read back in a different case.
                If WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then Return False
                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
                If AddressKind.Equals(.AddressKind) = False Then Return False

            End With

            Return True

        End Function


#End Region

#Region "get key string"


        ''' <summary>
        ''' Joins Name, SearchKey, WellUse and the address info's own key string with CRLF between
        ''' them. For example, "Sales", "sa" and "True" produce "Sales", CRLF, "sa", CRLF, "True",
        ''' CRLF, followed by the address key.
        ''' </summary>
        Public Function GetKeyString() As String

            Dim strBuild As New Text.StringBuilder()
            strBuild.Append(Name)
            strBuild.Append(vbCrLf)
            strBuild.Append(SearchKey)
            strBuild.Append(vbCrLf)
            strBuild.Append(WellUse)
            strBuild.Append(vbCrLf)
            strBuild.Append(SendConfiguration.AddressInfo.GetKeyString)

            Return strBuild.ToString
        End Function

#End Region


#Region "Oracle用"


        ''' <summary>
        ''' Runs once before the class is first used. The order of the Add calls sets the export
        ''' column order, and it must stay in step with colBeCopied in GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()

            m_PackageDataName = New StringCollection
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")


        End Sub

        ''' <summary>
        ''' Puts a tab after every name except the last. For example, the names A, B, C give "A",
        ''' tab, "B", tab, "C", with no trailing tab.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String

            Dim StrBuild As New StringBuilder

            Dim cntCol As Integer
            ' The loop stops one before the end so the last name can be appended without a tab.
            ' This needs at least one name in the list, which the shared constructor provides.
            For cntCol = 0 To m_PackageDataName.Count - 2
                StrBuild.Append(m_PackageDataName(cntCol) & vbTab)
            Next

            StrBuild.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return StrBuild.ToString

        End Function

        ''' <summary>
        ''' Column names for the records that GetSmimePackageDataRecord builds, in the same
        ''' four-field order.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Dim StrBuild As New StringBuilder()
            StrBuild.Append("AddressType" & vbTab)
            StrBuild.Append("AddressNo" & vbTab)
            StrBuild.Append("CertSize" & vbTab)
            StrBuild.Append("CertData")
            Return (StrBuild.ToString)
        End Function

        Public Shared Function GetPhotoPackageHeader() As String
            Dim StrBuild As New StringBuilder()
            StrBuild.Append("AddressType" & vbTab)
            StrBuild.Append("AddressKind" & vbTab)
            StrBuild.Append("AddressNo" & vbTab)
            StrBuild.Append("PhotoSize" & vbTab)
            StrBuild.Append("PhotoData")
            Return (StrBuild.ToString)
        End Function

        ''' <summary>
        ''' Builds one S/MIME record: the fixed type "Abbr", the entry number, the certificate size
        ''' in bytes and the certificate converted from hex. When the certificate data is Nothing,
        ''' the size column is 0.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String

            Dim [Byte] As Integer = 0
            Dim HexData As String = SendConfiguration.AddressInfo.CertificationData

            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Two hex characters make one byte, so 512 characters give 256. Convert.ToInt32
                ' rounds halves to even, so an odd length of 5 gives 2.
                [Byte] = Convert.ToInt32(HexData.Length / 2)
            End If

            Return "Abbr" & vbTab & _
                   AbbrNo & vbTab & _
                   [Byte] & vbTab & _
                   CDataUtility.ConvertHexDataToMimeData(HexData)
        End Function


        ''' <summary>
        ''' Same layout as the S/MIME record, with photo data and an extra AddressKind column that
        ''' is always written as "Public", not the entry's AddressKind. This matches the five
        ''' columns of GetPhotoPackageHeader.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String

            Dim [Byte] As Integer = 0
            Dim HexData As String = SendConfiguration.AddressInfo.PhotoData

            If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                [Byte] = Convert.ToInt32(HexData.Length / 2)
            End If

            Return "Abbr" & vbTab & _
                   "Public" & vbTab & _
                   AbbrNo & vbTab & _
                   [Byte] & vbTab & _
                   CDataUtility.ConvertHexDataToMimeData(HexData)
        End Function

        ''' <summary>
        ''' Builds one tab-separated data row. Each dotted path is read from this entry through
        ''' CDataUtility.GetValueByPath, so the row lines up with GetPackageHeader column by column.
        ''' </summary>
        Public Function GetPackageDataRecord() As String

            Dim StrBuild As New System.Text.StringBuilder

            ' Each path names a property reached from this entry. Adding, removing or reordering a
            ' path also requires the same change to the shared column list, or the header and data
            ' columns will no longer match.
            Dim colBeCopied() As String = _
            { _
                "AbbrNo", _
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
                "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                "AddressKind", _
                "SendConfiguration.AddressInfo.ImageType", _
                "SendConfiguration.AddressInfo.IconID", _
                "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
                "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                "Furigana", _
                "Language" _
            }

            ' The AddressKind column is written as "Public". The entry's own value is put back
            ' after the record is built.
            Dim savedAddressKind As String = AddressKind
            AddressKind = "Public"

            Dim propName As String
            Dim cntCol As Integer
            ' Adds a tab after every value except the last, matching the layout of
            ' GetPackageHeader.
            For cntCol = 0 To colBeCopied.Length - 1
                propName = colBeCopied(cntCol)
                StrBuild.Append(CDataUtility.GetValueByPath(Me, propName))
                If cntCol <> colBeCopied.Length - 1 Then
                    StrBuild.Append(vbTab)
                End If
            Next

            AddressKind = savedAddressKind

            Return StrBuild.ToString

        End Function

#End Region

#Region "CSV用"
        '*****************************************************************
        'PURPOSE: 初期化
        'PARAMETERS: _DoInit - T:全て初期化 F:選択情報リセット（データテーブル更新時用）
        '*****************************************************************
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' True also clears the entry number and resets EditFlag to NotRegistered. False keeps
            ' both, so the entry keeps its number and state while every other field is cleared.
            If _DoInit = True Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' Resets the existing nested objects in place rather than creating new ones, so they
            ' must not be Nothing when this runs.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            OldAbbrNo = ""

        End Sub

        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' A numeric number is padded with leading zeros to four characters, so "12"
                ' becomes "0012"; PadLeft never shortens, so "12345" stays as it is. Empty or
                ' non-numeric text gives "".
                If IsNumeric(myAbbrNo) = True Then
                    Return myAbbrNo.PadLeft(CAbbr.LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If

            End Get
        End Property

#End Region

        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing or empty text counts as False. Any other text goes through CBool, so
                ' "True" or "False" in any case works, and text such as "abc" raises
                ' InvalidCastException.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as "True" or "False" in the string field.
                myWellUse = CStr(Value)
            End Set
        End Property

#Region "地デジ変換　メソッド・プロパティ"
        ''' <summary>
        ''' True for states that stand for a live entry: Modified, Appended or Registered. Deleted
        ''' and error states give False.
        ''' </summary>
        Public Function IsEntry() As Boolean

            Dim objStatus As EEditFlag = Me.EditFlag

            Select Case objStatus

                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' True for states changed since loading: Modified, Appended or Deleted. Registered gives
        ''' False even though IsEntry gives True for it.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Dim objStatus As EEditFlag = Me.EditFlag

            Select Case objStatus

                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' True for either error state, including the duplicate-entry error.
        ''' </summary>
        Public Function IsError() As Boolean

            Dim objStatus As EEditFlag = Me.EditFlag

            Select Case objStatus

                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' An entry counts as existing if it is live or in error. Or is not short-circuited, so
        ''' both checks always run. For example, Deleted gives False and OnErrorDuplicate gives
        ''' True.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' Groups the three box send modes (Box, BoxBody and BoxFiery) into a single test.
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean

            Select Case Me.WhatIsMySendMode

                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Maps the stored send-mode text to the enum. A value not listed here reaches End Function
        ''' and returns the enum's default zero value.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType

            Select Case mySendConfiguration.AddressInfo.SendMode

                Case "Email" : Return SendModeType.Email
                Case "Ftp" : Return SendModeType.Ftp
                Case "Smb" : Return SendModeType.Smb
                Case "Fax" : Return SendModeType.Fax
                Case "Box" : Return SendModeType.Box
                Case "Ifax" : Return SendModeType.Ifax
                Case "Abbr" : Return SendModeType.Abbr
                Case "GroupAbbr" : Return SendModeType.GroupAbbr
                Case "UniversalSend" : Return SendModeType.UniversalSend
                Case "None" : Return SendModeType.None
                ' An empty send mode maps to NotRegistered, which is separate from "None".
                Case "" : Return SendModeType.NotRegistered
                Case "BoxBody" : Return SendModeType.BoxBody
                Case "BoxFiery" : Return SendModeType.BoxFiery
                Case "SipFax" : Return SendModeType.SipFax
                Case "IPAddressFax" : Return SendModeType.IPAddressFax
                Case "WebDav" : Return SendModeType.WebDav

            End Select

        End Function

        ''' <summary>
        ''' Any send-group text other than "Scan" or "Fax", including Nothing, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType

            Select Case mySendConfiguration.SendGroup

                Case "Scan" : Return SendGroupType.Scan
                Case "Fax" : Return SendGroupType.Fax

                Case Else

                    Return SendGroupType.DoNotCare

            End Select

        End Function

        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then Return True Else Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then Return True Else Return False
        End Function

        ''' <summary>
        ''' Only "Monochrome" and "Color" are mapped. Any other model text returns the enum's
        ''' default zero value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType

            Select Case myFaxConfiguration.NetworkFaxMode.Model

                Case "Monochrome" : Return TargetModelType.Monochrome
                Case "Color" : Return TargetModelType.Color

            End Select

        End Function

#End Region
#Region "AddressKind　プロパティ"
        ''' <summary>
        ''' The constructor and SetDefault set this to "Public". GetPackageDataRecord writes
        ''' "Public" in its record but keeps this value.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept out of XML, so this flag exists only in memory.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get

                Return m_IsLinkedToTsi

            End Get
            Set(ByVal Value As Boolean)

                m_IsLinkedToTsi = Value

            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToForward = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
