' Holds one Abbr address entry as XML element "Abbr": text fields plus eagerly created send, fax
' and licence configuration objects. Copy and Equals work field by field and hand the nested
' objects to their own Copy and Equals. Export writes tab-separated rows. GetPackageHeader takes
' its column names from a shared list, and GetPackageDataRecord reads values through a parallel
' list of property paths, so the two lists must stay aligned position by position. The S/MIME and
' photo records pair with their own fixed headers. The remaining helpers map the edit flag and the
' stored send-mode, send-group and fax-model strings onto enums, and XmlIgnore members hold
' runtime-only state.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' Abbr element
    ''' </summary>
    <XmlType("Abbr")> _
    Public Class CAbbr
        ''' <summary>
        ''' The number starts empty. DispAbbrNo shows "" for it because IsNumeric("") is False.
        ''' </summary>
        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private myFurigana As String = String.Empty
        ''' <summary>
        ''' The default is the Language_Other constant "Other". SetDefault restores the same value.
        ''' </summary>
        Private myLanguage As String = Language_Other
        Private mySearchKey As String = ""
        ''' <summary>
        ''' Stores a Boolean as text: CStr(False) gives "False". IsWellUse parses it back, and
        ''' Equals compares it case-insensitively.
        ''' </summary>
        Private myWellUse As String = CStr(False)
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' The nested objects are created with the instance so Copy, Equals, SetDefault and the
        ''' export methods can dereference them directly. Their setters still accept any value,
        ''' including Nothing.
        ''' </summary>
        Private mySendConfiguration As New CSendConfiguration
        Private myFaxConfiguration As New CFaxConfiguration
        ''' <summary>
        ''' NotRegistered matches none of IsEntry, IsEdited or IsError, so a new instance reports
        ''' IsExist as False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Private myReferLicence As New CReferLicence

        ''' <summary>AddressNo info of Abbreviation address</summary>
        Public Property AbbrNo As String
            Get
                Return Me.myAbbrNo
            End Get
            Set(ByVal value As String)
                ' No validation is done here. LENGTH_NUMBER and the four-digit padding in
                ' DispAbbrNo are not enforced on assignment.
                Me.myAbbrNo = value
            End Set
        End Property

        ''' <summary>Name of Abbreviation address</summary>
        Public Property Name As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>Furigana of Abbreviation address</summary>
        Public Property Furigana As String
            Get
                Return Me.myFurigana
            End Get
            Set(ByVal value As String)
                Me.myFurigana = value
            End Set
        End Property

        ''' <summary>Language of Abbreviation address</summary>
        Public Property Language As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property
        ''' <summary>Language value ZH-CN</summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>Language value Other</summary>
        Public Const Language_Other As String = "Other"

        ''' <summary>Search key for searching by unique key</summary>
        Public Property SearchKey As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal value As String)
                Me.mySearchKey = value
            End Set
        End Property

        ''' <summary>Is Abbreviation address registered as well use</summary>
        Public Property WellUse As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal value As String)
                Me.myWellUse = value
            End Set
        End Property

        ''' <summary>Indicates sending parameters set is enabled OR disabled</summary>
        Public Property EnableCommunicationSetting As String
            Get
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                Me.myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>Configuration of send mode</summary>
        Public Property SendConfiguration As CSendConfiguration
            Get
                Return Me.mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                Me.mySendConfiguration = value
            End Set
        End Property

        ''' <summary>Configuration of fax mode</summary>
        Public Property FaxConfiguration As CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                Me.myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>Edited flag of object</summary>
        Public Property EditFlag As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>Config for refer license</summary>
        Public Property ReferLicence As CReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                Me.myReferLicence = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAbbr
            ' Strings are assigned directly. The three nested objects are replaced by the result
            ' of their own Copy rather than shared with the source.
            Dim place As New CAbbr
            With place
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                ' OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not carried over, so the
                ' clone holds "" and False for them.
                .AddressKind = Me.AddressKind
            End With
            Return place
        End Function

        ''' <summary>
        ''' Determine whether the specified object is equal
        ''' </summary>
        ''' <param name="objInfo">The <see cref="CAbbr"/> object to compare. </param>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Compares ordinally, with case sensitivity, and stops at the first difference.
            ' EditFlag, OldAbbrNo and the linkage flags are not compared, so a copy whose EditFlag
            ' was changed is still equal. Passing Nothing, or having a Nothing string field on
            ' this instance, raises NullReferenceException.
            With objInfo
                If Not Me.AbbrNo.Equals(.AbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Furigana.Equals(.Furigana) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                ' Both sides are upper-cased first, so "True" from CStr(True) and "TRUE" read from
                ' data count as equal.
                If Not Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) Then Return False
                If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Get key String
        ''' </summary>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey, WellUse and the address info's own key with CRLF. For
            ' example, Name "A", SearchKey "B" and WellUse "False" give "A", CRLF, "B", CRLF,
            ' "False", CRLF, then the address key. AbbrNo is not part of the key, so entries at
            ' different numbers with the same content produce the same string.
            Dim builder As New System.Text.StringBuilder()

            builder.Append(Me.Name)
            builder.Append(ControlChars.CrLf)
            builder.Append(Me.SearchKey)
            builder.Append(ControlChars.CrLf)
            builder.Append(Me.WellUse)
            builder.Append(ControlChars.CrLf)
            builder.Append(Me.SendConfiguration.AddressInfo.GetKeyString())

            Return builder.ToString()
        End Function

        ''' <summary>
        ''' Length of AbbrNo
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Column names for the package header, in output order. The 62 names here must line up one
        ''' to one with the 62 paths in GetPackageDataRecord. Adding, removing or reordering a
        ''' column means editing both lists together.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' The shared constructor runs once, before the first use of the class, so the list is
        ''' filled before GetPackageHeader can read it.
        ''' </summary>
        Shared Sub New()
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
        ''' Get packaged header.
        ''' </summary>
        ''' <returns>Packaged header</returns>
        Public Shared Function GetPackageHeader() As String

            Dim builder As New System.Text.StringBuilder

            ' Every name except the last is followed by a tab, and the last is appended on its
            ' own. The 62 names therefore give 61 tabs and no trailing tab. An empty list would
            ' fail at Item(-1), but the shared constructor always fills it.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                builder.Append(m_PackageDataName.Item(i) + ControlChars.Tab)
            Next

            builder.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return builder.ToString()
        End Function

        ''' <summary>
        ''' Gets the S/MIME package header.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four columns. They match GetSmimePackageDataRecord, which writes "Abbr", AbbrNo, the
            ' byte count and the converted data.
            Return "AddressType" + ControlChars.Tab + _
            "AddressNo" + ControlChars.Tab + _
            "CertSize" + ControlChars.Tab + _
            "CertData"
        End Function

        ''' <summary>
        ''' Gets the photo package header.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five columns. They match GetPhotoPackageDataRecord, which writes "Abbr", "Public",
            ' AbbrNo, the byte count and the converted data.
            Return "AddressType" + ControlChars.Tab + _
            "AddressKind" + ControlChars.Tab + _
            "AddressNo" + ControlChars.Tab + _
            "PhotoSize" + ControlChars.Tab + _
            "PhotoData"
        End Function

        ''' <summary>
        ''' Get S/MIME Package Data Record
        ''' </summary>
        ''' <returns>String</returns>
        Public Function GetSmimePackageDataRecord() As String
            Dim certDataSize As Integer = 0
            ' The certificate is held as hex text with two characters per byte, so half the length
            ' is the byte count. For "0A1B2C", length 6 gives 3.
            Dim addressInfoCert As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The division yields a Double, and Convert.ToInt32 rounds it to the nearest even
                ' integer. Length 5 gives 2.5, which becomes 2; length 7 gives 3.5, which becomes
                ' 4. When the data is Nothing, the size stays 0.
                certDataSize = Convert.ToInt32(addressInfoCert.Length / 2)
            End If

            ' The AddressType column is always the literal "Abbr".
            Return "Abbr" + ControlChars.Tab + Me.AbbrNo + ControlChars.Tab + CStr(certDataSize) + ControlChars.Tab + CDataUtility.ConvertHexDataToMimeData(addressInfoCert)
        End Function

        ''' <summary>
        ''' Gets the photo package data record.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim photoDataSize As Integer = 0
            Dim photoData As String = Me.SendConfiguration.AddressInfo.PhotoData
            If Not Me.SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                ' Photo data uses the same hex convention and rounding as the certificate size
                ' above.
                photoDataSize = Convert.ToInt32(photoData.Length / 2)
            End If

            ' The AddressKind column is written as the literal "Public" whatever myAddressKind
            ' holds.
            Return "Abbr" + ControlChars.Tab + "Public" + ControlChars.Tab + Me.AbbrNo + ControlChars.Tab + CStr(photoDataSize) + ControlChars.Tab + CDataUtility.ConvertHexDataToMimeData(photoData)
        End Function

        ''' <summary>
        ''' Get packaged data record.
        ''' </summary>
        ''' <returns>Packaged data record</returns>
        Public Function GetPackageDataRecord() As String

            'テンプレートファイルとの関連相違
            'Cannot intaller without this because of [Init] stage
            Me.AddressKind = "Public"

            ' AddressKind has just been set to "Public" on this instance. That change persists
            ' after the call, so the AddressKind column always reads Public, and so does the
            ' property afterwards.
            Dim builder As New System.Text.StringBuilder()
            ' Each entry is a dotted property path resolved against Me by
            ' CDataUtility.GetValueByPath, and position i gives column i. These strings are not
            ' checked by the compiler, so renaming a property requires updating its path here.
            Dim getProperties() As String = { _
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

            Dim targetPath As String
            ' Values are tab-joined with no tab after the last one, mirroring GetPackageHeader so
            ' each value sits under its header.
            For i As Integer = 0 To getProperties.Length - 1
                targetPath = getProperties(i)
                builder.Append(CDataUtility.GetValueByPath(Me, targetPath))

                If i <> getProperties.Length - 1 Then
                    builder.Append(ControlChars.Tab)
                End If
            Next i

            Return builder.ToString()
        End Function

        ''' <summary>
        ''' Sets default value.
        ''' </summary>
        ''' <param name="_DoInit">Indicates the initialize or not.</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the entry's identity is also cleared: its number and its edit
            ' flag. With False, AbbrNo and EditFlag are kept, so a slot can be emptied while
            ' keeping its number and state.
            If _DoInit Then
                Me.myAbbrNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            Me.myWellUse = CStr(False)

            Me.myEnableCommunicationSetting = ""

            ' The nested objects are reset through their own SetDefault rather than replaced, so
            ' their references stay the same.
            mySendConfiguration.SetDefault()

            myFaxConfiguration.SetDefault()

            myReferLicence.SetDefault()

            ' AddressKind returns to "Public" and OldAbbrNo is cleared. The TSI and forward
            ' linkage flags are left as they were.
            Me.myAddressKind = "Public"
            Me.OldAbbrNo = ""
        End Sub


#Region " For Check Data (Not Use Object for GUI) "

        ''' <summary>AddressNo info of Abbreviation address</summary>
        <XmlIgnore()> Public Property OldAbbrNo As String
            Get
                ' OldAbbrNo is XmlIgnore, so it is never serialized. Copy and Equals skip it, and
                ' only SetDefault clears it.
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal value As String)
                Me.myOldAbbrNo = value
            End Set
        End Property

        Private myOldAbbrNo As String = ""

        ''' <summary>AddressNo info of Abbreviation address(Display Use)</summary>
        <XmlIgnore()> Public ReadOnly Property DispAbbrNo As String
            Get
                ' Numeric numbers are left-padded with zeros to four characters: "7" becomes
                ' "0007". PadLeft does not truncate, so "12345" is unchanged. A non-numeric value
                ' such as "A1" displays as "".
                If IsNumeric(Me.myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                End If
                Return ""
            End Get
        End Property


        ''' <summary>Is Abbreviation address registered as well use</summary>
        <XmlIgnore()> Public Property IsWellUse As Boolean
            Get
                ' Nothing or "" reads as False. Any other text goes through CBool, which accepts
                ' "True" or "False" in any case and numeric text, where "0" is False and "1" is
                ' True. Any other text raises InvalidCastException.
                If Me.myWellUse Is Nothing OrElse Me.myWellUse.Equals("") Then
                    Return False
                End If
                Return CBool(Me.myWellUse)
            End Get
            Set(ByVal value As Boolean)
                ' The setter goes through the WellUse property, so the stored text is always
                ' "True" or "False".
                Me.WellUse = CStr(value)
            End Set
        End Property

        ''' <summary> Encode Flag = "Entry" (Register or Append or Modify) </summary>
        Public Function IsEntry() As Boolean
            ' Entry states are Registered, Appended and Modified. Deleted is excluded, whereas
            ' IsEdited includes Deleted but not Registered. An unchanged Registered entry is
            ' therefore an entry but not edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary> Encode Flag = "Edited" (Append or Modify or Delete)</summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary> Encode Flag = "Error" (Error or ErrorDuplicate)</summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>Is address will be output</summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for entry or error states, and False for
            ' NotRegistered and Deleted.
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>Is address send by box mode</summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' Only the three box variants count. Any other mode, including an unmatched string,
            ' gives False.
            Select Case Me.WhatIsMySendMode
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>Get Send Mode</summary>
        Public Function WhatIsMySendMode() As SendModeType
            ' Matching is exact and case-sensitive, and "" maps to NotRegistered, which is
            ' distinct from "None". A string not listed falls out of the Select with no Return, so
            ' the function yields SendModeType's default value, the member equal to 0.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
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
                Case "" : Return SendModeType.NotRegistered
                Case "BoxBody" : Return SendModeType.BoxBody
                Case "BoxFiery" : Return SendModeType.BoxFiery
                Case "SipFax" : Return SendModeType.SipFax
                Case "IPAddressFax" : Return SendModeType.IPAddressFax
                Case "WebDav" : Return SendModeType.WebDav
            End Select

        End Function

        ''' <summary>Get Send Group mode</summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Any value other than exactly "Scan" or "Fax", including "" and Nothing, gives
            ' DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan" : Return SendGroupType.Scan
                Case "Fax" : Return SendGroupType.Fax
                Case Else : Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>Is Send Group mode for scan</summary>
        Public Function IsSendGroupScan() As Boolean
            ' True only for the exact string "Scan". DoNotCare counts as neither scan nor fax.
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>Is Send Group mode for fax</summary>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>What is my target model</summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' A model other than exactly "Monochrome" or "Color" leaves the Select without a
            ' Return, so the result is TargetModelType's default value, the member equal to 0.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return TargetModelType.Monochrome
                Case "Color" : Return TargetModelType.Color
            End Select
        End Function

        ''' <summary>Set of Public or Private</summary>
        Public Property AddressKind As String
            Get
                Return Me.myAddressKind
            End Get
            Set(ByVal value As String)
                Me.myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' The default is "Public". GetPackageDataRecord and SetDefault both set it back to that
        ''' value.
        ''' </summary>
        Private myAddressKind As String = "Public"

        ''' <summary>
        ''' The linkage flags are XmlIgnore. Copy, Equals and SetDefault do not touch them, so they
        ''' keep whatever value the caller set.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

        ''' <summary>Linkage flag add the ABBR to TSI Flag</summary>
        <XmlIgnore()> _
        Public Property IsLinkedToTsi As Boolean
            Get
                Return Me.m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>Linkage flag add the ABBR to FORWARD Flag</summary>
        <XmlIgnore()> _
        Public Property IsLinkedToForward As Boolean
            Get
                Return Me.m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToForward = value
            End Set
        End Property
#End Region

    End Class
End Namespace
