' Holds one address entry: its number, name, furigana, language, search key and well-used flag,
' plus nested send, fax and reference-licence settings and an edit flag for its registration
' state. Copy and Equals walk the same fields and hand the nested objects to their own Copy and
' Equals. For export, the shared constructor builds an ordered column list once, and that list
' becomes the tab-separated header. GetPackageDataRecord then emits one row, reading its values by
' dotted paths in the same order, and the S/MIME and photo outputs follow the same header-then-row
' pairing. The remaining functions classify the entry by edit flag, send mode, send group and fax
' model.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace Address

    ''' <summary>
    ''' Address (There are two entry points) CAbbr:Address, public search class.
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("Abbr")>
    Public Class CAbbr


#Region "Constants"
        ''' <summary>
        ''' small length of phone number
        ''' </summary>
        ''' <remarks>A value of 4.</remarks>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Chinese narring character.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Language_Zh_Cn As String = "Zh_Cn"

        ''' <summary>
        ''' ohter narring character.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Language_Other As String = "Other"

#End Region

#Region "Variables"

        ''' <summary>
        ''' Phone number
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrNo As String = ""

        ''' <summary>
        ''' them name
        ''' </summary>
        ''' <remarks></remarks>
        Private myName As String = ""

        ''' <summary>
        ''' Furigana of the name: empty by default, reset to empty by SetDefault, and carried by
        ''' Copy, Equals and the next-to-last export column.
        ''' </summary>
        Private myFurigana As String = String.Empty

        ''' <summary>
        ''' Nation 
        ''' </summary>
        ''' <remarks></remarks>
        Private myLanguage As String = Language_Other

        ''' <summary>
        ''' Search keyword
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchKey As String = ""

        ''' <summary>
        ''' Indicates whether it is commonly used.
        ''' </summary>
        ''' <remarks></remarks>
        Private myWellUse As String = CStr(False)

        ''' <summary>
        ''' Check this address to Communication setting.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableCommunicationSetting As String = ""

        ''' <summary>
        ''' Send Setting object
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendConfiguration As New CSendConfiguration

        ''' <summary>
        ''' Send Configuration Fax object
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxConfiguration As New CFaxConfiguration

        ''' <summary>
        ''' Edit flag (registered / edited / cancel ...)
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' Reference Licence Setting object
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferLicence As New CReferLicence

        ''' <summary>
        ''' Address Kind 
        ''' </summary>
        ''' <remarks></remarks>
        Private myAddressKind As String = "Public"

        ''' <summary>
        ''' Phone number of old
        ''' </summary>
        ''' <remarks></remarks>
        Private myOldAbbrNo As String = ""

        ''' <summary>
        ''' This flag lives in memory only, because its property is XmlIgnore. Copy and Equals
        ''' include it, SetDefault resets it to False, and no export column carries it.
        ''' </summary>
        Private myIsWriteFailDuringJobExecution As Boolean = False

        ''' <summary>
        ''' Ordered column names for the tab-separated package header, filled once by the shared
        ''' constructor. The name at position i must describe the value written from DataList(i) in
        ''' GetPackageDataRecord. Both lists hold 68 entries, with AbbrNo first and Language last,
        ''' so a new column has to be inserted at the same index in both.
        ''' </summary>
        Private Shared m_PackageDataName As Specialized.StringCollection
#End Region

#Region "Properties"
        ''' <summary>
        ''' Address Kind 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                ' AddressKind defaults to "Public", SetDefault restores that value, and
                ' GetPackageDataRecord forces it before exporting.
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Phone number
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                ' AbbrNo is the entry's number as text, which DispAbbrNo pads for display and
                ' every export row writes first; OldAbbrNo is a separate field that Copy does not
                ' carry.
                myAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' them name
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property Furigana As String
            Get
                Return myFurigana
            End Get
            Set(value As String)
                myFurigana = value
            End Set
        End Property


        ''' <summary>
        ''' language
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                ' Language defaults to Language_Other ("Other") and SetDefault restores that
                ' value; Language_Zh_Cn is the other constant defined for it.
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' Search keyword
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Indicates whether it is commonly used.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                ' WellUse is free text here; IsWellUse and Equals treat it as a Boolean word,
                ' while GetKeyString and the export write it unchanged.
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the serialized Abbr element, so it does not survive a
        ''' serialize/deserialize round trip and comes back False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        Public Property IsWriteFailDuringJobExecution() As Boolean
            Get
                Return myIsWriteFailDuringJobExecution
            End Get
            Set(ByVal Value As Boolean)
                myIsWriteFailDuringJobExecution = Value
            End Set
        End Property

        ''' <summary>
        ''' Check this address to Communication setting.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Send Setting object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Send Configuration Fax object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Edit flag (registered / edited / cancel ...)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                ' EditFlag drives IsEntry, IsEdited, IsError and IsExist; Copy carries it over but
                ' Equals ignores it.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Reference Licence Setting object
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
#End Region

#Region "Functions"
        ''' <summary>
        ''' Abbr Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbr
            ' Builds a new entry field by field through the public properties, taking the three
            ' nested settings from their own Copy methods. OldAbbrNo, IsLinkedToTsi and
            ' IsLinkedToForward are not transferred, so the copy starts with them at "" and False,
            ' while EditFlag is carried over.
            Dim retAbbr As New CAbbr
            With retAbbr
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()
                .ReferLicence = ReferLicence.Copy()
                .AddressKind = AddressKind
                .IsWriteFailDuringJobExecution = IsWriteFailDuringJobExecution
            End With

            Return retAbbr
        End Function

        ''' <summary>
        ''' Compare this CAbbr object to another CAbbr object.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' 比較項目
        ''' 1.AbbrNo
        ''' 2.Name
        ''' 3.Furigana
        ''' 4.Language
        ''' 5.SearchKey
        ''' 6.WellUse
        ''' 7.EnableCommunicationSetting　有効/無効
        ''' 8.SendConfiguration
        ''' 9.FaxConfiguration
        ''' 10.ReferLicence
        ''' 11.AddressKind
        ''' 12.IsWriteFailDuringJobExecution
        ''' Note:EditFlag is not compared
        ''' </remarks>
        Public Function Equals(objInfo As CAbbr) As Boolean
            ' Checks the same fields Copy sets, in the same order, and returns False at the first
            ' mismatch; EditFlag, OldAbbrNo and the two link flags are never looked at. String
            ' fields compare exactly, except WellUse. objInfo must not be Nothing, and neither may
            ' this entry's string fields, because each check calls a method on them.
            Dim objCompInfo As CAbbr = objInfo
            ' Presets the function result to True; every mismatch exits early with False, so
            ' reaching the end returns this True.
            Equals = True

            If Not AbbrNo.Equals(objCompInfo.AbbrNo) Then
                Return False
            End If

            If Not Name.Equals(objCompInfo.Name) Then
                Return False
            End If

            If Not Furigana.Equals(objCompInfo.Furigana) Then
                Return False
            End If

            If Not Language.Equals(objCompInfo.Language) Then
                Return False
            End If

            If Not SearchKey.Equals(objCompInfo.SearchKey) Then
                Return False
            End If

            ' WellUse is compared case-insensitively, so "True" and "TRUE" count as equal.
            If Not WellUse.ToUpper().Equals(objCompInfo.WellUse.ToUpper()) Then
                Return False
            End If

            If Not EnableCommunicationSetting.Equals(objCompInfo.EnableCommunicationSetting) Then
                Return False
            End If

            If Not SendConfiguration.Equals(objCompInfo.SendConfiguration) Then
                Return False
            End If

            If Not FaxConfiguration.Equals(objCompInfo.FaxConfiguration) Then
                Return False
            End If

            If Not ReferLicence.Equals(objCompInfo.ReferLicence) Then
                Return False
            End If

            If Not AddressKind.Equals(objCompInfo.AddressKind) Then
                Return False
            End If

            ' A plain Boolean comparison of the in-memory job flag, so two otherwise identical
            ' entries differ when only one has the write failure flagged.
            If Not IsWriteFailDuringJobExecution.Equals(objCompInfo.IsWriteFailDuringJobExecution) Then
                Return False
            End If

            ' Clears only the local alias; the result set at the start is what the function
            ' returns.
            objCompInfo = Nothing
        End Function


        ''' <summary>
        ''' get string for using Composite Data key.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' 　・名称
        ''' 　・検索キー(担当者)
        ''' 　・良く使う
        ''' 　・SendConfiguration.AddressInfo
        ''' </remarks>
        Public Function GetKeyString() As String
            ' Builds a composite key from Name, SearchKey and WellUse, each followed by CRLF, then
            ' the address info's own key string. For example, Name "Sales", SearchKey "S" and
            ' WellUse "False" give "Sales" CRLF "S" CRLF "False" CRLF plus the address key. AbbrNo
            ' is not part of the key, so entries at different numbers with matching fields produce
            ' the same key.
            Dim buf As New StringBuilder
            Dim retStr As String
            buf.Append(Name)
            buf.Append(vbCrLf)

            buf.Append(SearchKey)
            buf.Append(vbCrLf)

            buf.Append(WellUse)
            buf.Append(vbCrLf)

            ' The address part comes last with no CRLF after it, so the key ends with whatever
            ' AddressInfo.GetKeyString returns.
            buf.Append(SendConfiguration.AddressInfo.GetKeyString())

            retStr = buf.ToString

            Return retStr
        End Function

        ''' <summary>
        ''' Runs once, before the first use of any CAbbr member, and fixes the export column order.
        ''' Each name added here pairs with the DataList entry at the same position in
        ''' GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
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

            m_PackageDataName.Add("IPFaxT38LineSetting")
            m_PackageDataName.Add("IPFaxT38TransmissionMethod")
            m_PackageDataName.Add("IPFaxT38DirectMethodIPAddressURI")
            m_PackageDataName.Add("IPFaxT38DirectMethodPortNumber")
            m_PackageDataName.Add("IPFaxT38SipServerMethodSipUserName")
            m_PackageDataName.Add("IPFaxT38ConnectionMode")

            m_PackageDataName.Add("AddressKind")

            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")

            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")

            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' Joins all column names with tabs and leaves no trailing tab. The loop stops at Count - 2
        ''' so that the last name can be appended without a separator: 68 names give 67 tabs, and
        ''' isVLAN adds a leading NetworkType column for 68.
        ''' </summary>
        Public Overloads Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String

            Dim buffer As StringBuilder = New StringBuilder()

            If isVLAN Then
                buffer.Append("NetworkType" & vbTab)
            End If

            For i As Integer = 0 To m_PackageDataName.Count - 2
                buffer.Append(m_PackageDataName(i) & vbTab)
            Next

            ' Appends the final name without a tab; indexing Count - 1 needs a non-empty list,
            ' which the shared constructor provides.
            buffer.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return buffer.ToString()
        End Function

        ''' <summary>
        ''' Column layout for the S/MIME certificate rows written by GetSmimePackageDataRecord;
        ''' isVLAN adds the same leading NetworkType column as the main header.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            If isVLAN Then
                Return "NetworkType" & vbTab & "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            Else
                Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            End If
        End Function

        ''' <summary>
        ''' Column layout for the rows written by GetPhotoPackageDataRecord; there is no VLAN
        ''' variant.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            Return "AddressType" & vbTab & "AddressKind" & vbTab & "AddressNo" & vbTab & "PhotoSize" & vbTab & "PhotoData"
        End Function

        ''' <summary>
        ''' Writes one S/MIME row: the fixed address type "Abbr", the number, the certificate size
        ''' in bytes, and the certificate passed through CDataUtility.ConvertHexDataToMimeData. With
        ''' isVLAN the row starts with "NW2", which fills the NetworkType column of the matching
        ''' header.
        ''' </summary>
        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim certSize As Integer = 0
            Dim certHexData As String = SendConfiguration.AddressInfo.CertificationData
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Two hex characters make one byte, so "0A1B2C" gives 3. Convert.ToInt32 rounds
                ' the Double quotient to even, so an odd length such as 5 gives 2. When the data
                ' is Nothing the size stays 0.
                certSize = Convert.ToInt32(certHexData.Length / 2)
            End If

            Dim retStr As String
            If isVLAN Then
                ' CertSize is written as the decimal byte count, and CertData holds the converted
                ' data rather than the raw hex.
                retStr = "NW2" & vbTab & "Abbr" & vbTab & AbbrNo & vbTab & certSize & vbTab & CDataUtility.ConvertHexDataToMimeData(certHexData)
            Else
                retStr = "Abbr" & vbTab & AbbrNo & vbTab & certSize & vbTab & CDataUtility.ConvertHexDataToMimeData(certHexData)
            End If
            Return retStr
        End Function

        ''' <summary>
        ''' Writes one photo row in the GetPhotoPackageHeader layout and sizes the hex photo data
        ''' the same way as the certificate. The AddressKind column is always the literal "Public",
        ''' whatever this entry's AddressKind holds.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim photoSize As Integer = 0
            Dim photoHexData As String = SendConfiguration.AddressInfo.PhotoData
            If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                photoSize = Convert.ToInt32(photoHexData.Length / 2)
            End If

            Return "Abbr" & vbTab & "Public" & vbTab & AbbrNo & vbTab & photoSize & vbTab & CDataUtility.ConvertHexDataToMimeData(photoHexData)
        End Function


        ''' <summary>
        ''' Writes one tab-separated row whose columns line up with GetPackageHeader. Each DataList
        ''' entry is a dotted property path, handed with this object as root to
        ''' CDataUtility.GetValueByPath, and the result is appended to the row.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim buffer As StringBuilder = New StringBuilder()

            ' The paths are listed in the same order as the names in m_PackageDataName. The leaf
            ' names need not match, only the positions: for example,
            ' SendConfiguration.AddressInfo.EmailMode.ToInfo fills the EMailTo column.
            Dim DataList As String() = {"AbbrNo",
                                        "Name",
                                        "SearchKey",
                                        "WellUse",
                                        "SendConfiguration.AddressInfo.SendMode",
                                        "ReferLicence.UseReferLicence",
                                        "ReferLicence.ReferPossibleLevel",
                                        "ReferLicence.ReferGroupNo",
                                        "SendConfiguration.AddressInfo.EmailMode.ToInfo",
                                        "SendConfiguration.AddressInfo.FtpServerMode.User",
                                        "SendConfiguration.AddressInfo.FtpServerMode.Password",
                                        "SendConfiguration.AddressInfo.FtpServerMode.Folder",
                                        "SendConfiguration.AddressInfo.FtpServerMode.Address",
                                        "SendConfiguration.AddressInfo.FtpServerMode.PortNo",
                                        "SendConfiguration.AddressInfo.FtpServerMode.Proxy",
                                        "SendConfiguration.AddressInfo.FtpServerMode.Anonymous",
                                        "SendConfiguration.AddressInfo.FtpServerMode.Passive",
                                        "SendConfiguration.AddressInfo.SmbMode.Host",
                                        "SendConfiguration.AddressInfo.SmbMode.User",
                                        "SendConfiguration.AddressInfo.SmbMode.Password",
                                        "SendConfiguration.AddressInfo.SmbMode.Folder",
                                        "SendConfiguration.AddressInfo.BoxMode.Name",
                                        "SendConfiguration.AddressInfo.BoxMode.BoxID",
                                        "SendConfiguration.AddressInfo.FaxMode.PhoneNumber",
                                        "SendConfiguration.AddressInfo.IfaxMode.ToInfo",
                                        "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber",
                                        "SendConfiguration.AddressInfo.IPAddressFaxMode.Host",
                                        "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo",
                                        "SendConfiguration.AddressInfo.SmimeData",
                                        "FaxConfiguration.FaxCommonMode.FaxCapability",
                                        "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo",
                                        "FaxConfiguration.FaxCommonMode.CommLine.CommLine",
                                        "FaxConfiguration.FaxCommonMode.Overseas",
                                        "FaxConfiguration.FaxCommonMode.Ecm",
                                        "FaxConfiguration.FaxCommonMode.V34Modem",
                                        "FaxConfiguration.FaxCommonMode.Check",
                                        "FaxConfiguration.NetworkFaxMode.Model",
                                        "FaxConfiguration.IfaxMode.Capability.IfaxCapability",
                                        "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100",
                                        "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200",
                                        "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400",
                                        "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600",
                                        "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1",
                                        "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2",
                                        "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3",
                                        "FaxConfiguration.IfaxMode.Capability.Compression.Mh",
                                        "FaxConfiguration.IfaxMode.Capability.Compression.Mr",
                                        "FaxConfiguration.IfaxMode.Capability.Compression.Mmr",
                                        "SendConfiguration.AddressInfo.WebDavMode.User",
                                        "SendConfiguration.AddressInfo.WebDavMode.Password",
                                        "SendConfiguration.AddressInfo.WebDavMode.Folder",
                                        "SendConfiguration.AddressInfo.WebDavMode.Address",
                                        "SendConfiguration.AddressInfo.WebDavMode.PortNo",
                                        "SendConfiguration.AddressInfo.WebDavMode.Proxy",
                                        "SendConfiguration.AddressInfo.WebDavMode.Ssl",
                                        "SendConfiguration.AddressInfo.IPFaxT38.LineSetting",
                                        "SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod",
                                        "SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.IPAddressURI",
                                        "SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.PortNumber",
                                        "SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod.SipUserName",
                                        "SendConfiguration.AddressInfo.IPFaxT38.ConnectionMode",
                                        "AddressKind",
                                        "SendConfiguration.AddressInfo.ImageType",
                                        "SendConfiguration.AddressInfo.IconID",
                                        "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor",
                                        "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray",
                                        "Furigana",
                                        "Language"
                                    }

            '初期化
            AddressKind = "Public"

            ' Before any value is read, AddressKind is set to "Public" on this instance, so
            ' exporting changes the entry and the AddressKind column always reads Public. With
            ' isVLAN, "NW2" fills the NetworkType column that the header adds.
            If isVLAN Then
                buffer.Append("NW2" & vbTab)
            End If
            For i As Integer = 0 To DataList.Length - 1
                Dim path As String = DataList(i)
                ' StringBuilder.Append writes nothing when it is given Nothing, so an empty value
                ' still leaves its column in place between the tabs.
                buffer.Append(CDataUtility.GetValueByPath(Me, path))
                ' A tab follows every value except the last, so 68 paths give 67 tabs, the same
                ' count as the header.
                If i <> DataList.Length - 1 Then
                    buffer.Append(vbTab)
                End If
            Next

            Return buffer.ToString()
        End Function

        ''' <summary>
        ''' set the value defined for this object.
        ''' </summary>
        ''' <param name="_DoInit"></param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' Restores the field defaults. With _DoInit True, the number and edit flag are cleared
            ' too (AbbrNo "" and NotRegistered). With False they are kept, so the entry keeps its
            ' number and registration state while its content is blanked.
            If (_DoInit) Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            ' The nested settings are reset through their own SetDefault, and the existing
            ' instances are kept.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            ' OldAbbrNo is cleared here, while IsLinkedToTsi and IsLinkedToForward are left as
            ' they are.
            OldAbbrNo = ""
            myIsWriteFailDuringJobExecution = False
        End Sub
#End Region

#Region "Read Only Properties"

        ''' <summary>
        ''' Phone number of old
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Phone Number that adjusted the digit number
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Only numeric text is shown, left-padded with zeros to LENGTH_NUMBER digits. "7"
                ' becomes "0007", "12345" stays as it is because PadLeft never shortens, and "" or
                ' "A1" give "" because IsNumeric rejects them.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Indicates whether the transaction number is always used
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" read as False without going through CBool. Other text goes to
                ' CBool, which accepts "True" and "False" in any case as well as numeric text, and
                ' throws InvalidCastException for anything else.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores CStr of the Boolean, "True" or "False", the same form the
                ' WellUse field starts with.
                myWellUse = CStr(value)
            End Set
        End Property



#End Region

#Region "Function"
        ''' <summary>
        ''' Returns whether it is a transaction number is already registered.
        ''' (Address that has been registered or has been modified)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for NotRegistered, Registered and Edited, so NotRegistered counts as an entry
            ' here; Deleted, DuplicateEntry, Undefined and any other flag give False.
            Select Case (EditFlag)
                Case EEditFlag.NotRegistered, EEditFlag.Registered, EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns whether this address has been modified.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True for NotRegistered, Edited and Deleted; Registered and every other flag give
            ' False, so IsEntry and IsEdited overlap on NotRegistered and Edited.
            Select Case EditFlag
                Case EEditFlag.NotRegistered, EEditFlag.Edited, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns whether this address it is an abnormal address. (Repeat address, etc.)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True only for DuplicateEntry and Undefined, neither of which IsEntry accepts, so no
            ' flag satisfies both.
            Select Case (EditFlag)
                Case EEditFlag.DuplicateEntry, EEditFlag.Undefined
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns whether this address does not exist at all.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' The union of IsEntry and IsError: True for NotRegistered, Registered, Edited,
            ' DuplicateEntry and Undefined, while Deleted, for example, gives False. Or evaluates
            ' both calls.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Box addresses or not Function
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' True for the three box modes Box, BoxFiery and BoxBody, as mapped by
            ' WhatIsMySendMode.
            Select Case WhatIsMySendMode()
                Case SendModeType.Box, SendModeType.BoxFiery, SendModeType.BoxBody
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns the send mode to the display string.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType
            ' Maps the stored SendMode text to SendModeType by exact match: "Ftp" gives Ftp and ""
            ' gives NotRegistered. A Nothing SendMode also matches "", because VB string
            ' comparison treats Nothing as empty. Text that matches no case, such as "Mail", falls
            ' out of the Select with no Return, so the function yields SendModeType's zero value.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email

                Case "Ftp"
                    Return SendModeType.Ftp

                Case "Smb"
                    Return SendModeType.Smb

                Case "Fax"
                    Return SendModeType.Fax

                Case "Box"
                    Return SendModeType.Box

                Case "Ifax"
                    Return SendModeType.Ifax

                Case "Abbr"
                    Return SendModeType.Abbr

                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr

                Case "UniversalSend"
                    Return SendModeType.UniversalSend

                Case "None"
                    Return SendModeType.None

                Case ""
                    Return SendModeType.NotRegistered

                Case "BoxBody"
                    Return SendModeType.BoxBody

                Case "BoxFiery"
                    Return SendModeType.BoxFiery

                Case "SipFax"
                    Return SendModeType.SipFax

                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax

                Case "WebDav"
                    Return SendModeType.WebDav

                Case "IPFaxT38"
                    Return SendModeType.IPFaxT38
            End Select
        End Function

        ''' <summary>
        ''' Return the object's send group.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' The send group is stored as text and matched against the enum names, so "Scan" and
            ' "Fax" map to their members and anything else, empty included, gives DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case SendGroupType.Scan.ToString
                    Return SendGroupType.Scan

                Case SendGroupType.Fax.ToString
                    Return SendGroupType.Fax

                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Returns whether the transaction number is a scan.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' True only when WhatIsMySendGroup yields Scan.
            Select Case WhatIsMySendGroup()
                Case SendGroupType.Scan
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns whether the transaction number is a FAX.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only when WhatIsMySendGroup yields Fax; an entry in DoNotCare is neither scan
            ' nor fax.
            Select Case WhatIsMySendGroup()
                Case SendGroupType.Fax
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Address: Supported macine checking
        ''' Returns the value of the model you have for your FAX.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Matches the network fax model text against the names "Monochrome" and "Color". Any
            ' other text falls out of the Select with no Return, so the function yields
            ' TargetModelType's zero value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case TargetModelType.Monochrome.ToString
                    Return TargetModelType.Monochrome

                Case TargetModelType.Color.ToString
                    Return TargetModelType.Color
            End Select
        End Function

#End Region

#Region "Virtual Properties for compati"

        ''' <summary>
        ''' Indicate this address is Tsi Forward
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                ' Backed by m_IsLinkedToTsi and kept out of XML. Copy, Equals, SetDefault and the
                ' export do not touch it, so the value lives only on this instance.
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToTsi = Value
            End Set
        End Property

        ''' <summary>
        ''' Indicate this address is Tsi Forward
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                ' Handled the same way as IsLinkedToTsi, backed by m_IsLinkedToForward.
                Return m_IsLinkedToForward
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToForward = Value
            End Set
        End Property

        ''' <summary>
        ''' Both link flags start False and change only through their properties.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

#End Region
    End Class 'CAbbr
End Namespace
