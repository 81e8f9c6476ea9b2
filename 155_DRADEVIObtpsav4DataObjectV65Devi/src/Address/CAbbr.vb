' Holds one abbreviated-address entry: its number, name, reading, language, search key and
' Well-use flag, plus nested send, fax and licence-reference settings and an edit flag that
' records its registration state. The class is serialized as the XML type "Abbr", and the helper
' properties marked XmlIgnore are left out of that output. Copy, Equals and GetKeyString
' duplicate, compare and key an entry, and GetKeyString leaves out the number so duplicates can be
' found across slots. For package export, the shared constructor builds the column names,
' GetPackageHeader joins them, and GetPackageDataRecord must emit values in that same order, all
' tab separated, while S/MIME certificates and photos go into separate records. The remaining
' members turn the edit flag, send mode, send group and fax model strings into Boolean or enum
' answers.
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Collections.Specialized

Namespace Address

    ''' <summary>
    ''' Class for Abbr address info.
    ''' </summary>
    <XmlType("Abbr")> _
    Public Class CAbbr

#Region "Private Field"
        Private myAbbrNo As String                                          'Number.
        Private myName As String                                            'Name.
        Private myFurigana As String                                        'Furigana.
        Private myLanguage As String                                        'Kind of language.
        Private mySearchKey As String                                       'Search key.
        ''' <summary>
        ''' Held as a string even though the constructor, SetDefault and IsWellUse assign Booleans,
        ''' so under implicit conversion it normally holds "True" or "False".
        ''' </summary>
        Private myWellUse As String                                         'Use at Well.
        Private myEnableCommunicationSetting As String                      'Setting of communication is executed.
        Private mySendConfiguration As Parameter.CSendConfiguration        'Sending destination setting parameter.
        Private myFaxConfiguration As Parameter.CFaxConfiguration           'Fax setting parameter.
        Private myEditFlag As CEnumDefine.EEditFlag                         'Model edit condition.
        Private myReferLicence As Parameter.CReferLicence                   'Refer to abbreviations when license of scan is not registered at Well.
        Private myAddressKind As String                                     'List kind.
        ''' <summary>
        ''' Not carried over by Copy and not compared by Equals; only the constructor, SetDefault
        ''' and the OldAbbrNo property touch it.
        ''' </summary>
        Private myOldAbbrNo As String                                       'Old Abbr no 
#End Region

#Region "Property"
        ''' <summary>
        ''' abbreviation No
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' abbreviation name
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' abbreviation Furigana
        ''' </summary>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        ''' <summary>
        ''' abbreviation language
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' search key
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' whether the register environment is Well or not.
        ''' when "IsWellUse" is false,this abbreviation can use as bulk registration.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableCommunicationSetting
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' SendConfiguration
        ''' </summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' fax configuration
        ''' </summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' editting flag
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' refer to abbreviation when license of scan is not registered at Well.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every nested configuration object is created here, because Copy, Equals, GetKeyString,
        ''' SetDefault and the package methods dereference them without checking for Nothing.
        ''' </summary>
        Public Sub New()
            'init all property what can be set via WSD
            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' The Boolean False is converted to the string "False", which IsWellUse can read back
            ' with CBool.
            myWellUse = False
            myEnableCommunicationSetting = ""
            mySendConfiguration = New Parameter.CSendConfiguration
            myFaxConfiguration = New Parameter.CFaxConfiguration

            'sub
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myReferLicence = New Parameter.CReferLicence
            ' New entries start as "Public", the same value GetPackageDataRecord forces before
            ' export.
            myAddressKind = "Public"

            'temp for swap
            myOldAbbrNo = ""

        End Sub
#End Region

#Region "Public Method"
        '****************************************************************
        ' Function Name : Copy
        ' Input         : None
        ' Output        : returns a duplicate of this data object as CAbbr
        ' Purpose       : copy data in object Abbr
        '****************************************************************
        Public Function Copy() As CAbbr
            ' Copies the scalar fields directly and gives the nested send, fax and licence objects
            ' the result of their own Copy methods, not the original references; OldAbbrNo and the
            ' two link flags are left at their constructor defaults.
            Dim myAbbr As New CAbbr
            With myAbbr
                .AbbrNo = Me.AbbrNo                                     'abbreviation No
                .EditFlag = Me.EditFlag                                 'editting flag
                .Name = Me.Name                                         'abbreviation name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey                               'search key
                .WellUse = Me.WellUse                                   'use at Well
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy                    'refer to abbreviations when license of scan is not registered at Well.
                .AddressKind = Me.AddressKind
            End With
            Return myAbbr
        End Function

        ''' <summary>
        ''' match flag check
        ''' </summary>
        ''' <param name="objInfo">CAbbr Object</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            ' objInfo must not be Nothing, and this entry's string fields must be set, because
            ' every check calls Equals on them. This overload takes a CAbbr, so it is chosen over
            ' Object.Equals only when the argument is typed as CAbbr.
            With objInfo

                ' Each check returns at the first mismatch; EditFlag and OldAbbrNo are never
                ' compared, so two entries in different edit states can still be equal.
                If Me.AbbrNo.Equals(.AbbrNo) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Furigana.Equals(.Furigana) = False Then
                    Return False
                End If
                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If
                If Me.SearchKey.Equals(.SearchKey) = False Then
                    Return False
                End If
                ' Upper-casing both sides makes the flag case-insensitive, so "true" read from XML
                ' matches "True" produced by a Boolean assignment.
                If Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then
                    Return False
                End If
                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then
                    Return False
                End If
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If
                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If
                If Me.AddressKind.Equals(.AddressKind) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Get key which consit of name,search key,see send mode used
        ''' ※A part of this method is extracted from Equal,
        '''      for judging abbr of "same information" without the same abbr no when duplicate checking.
        ''' </summary>
        ''' <returns>key string</returns>
        Public Function GetKeyString() As String
            ' Joins name, search key, Well-use flag and the address key with CRLF and leaves out
            ' AbbrNo. For example, Name "Sales", SearchKey "S" and WellUse "False" give "Sales",
            ' "S" and "False" on separate lines followed by the address key, the same for any slot
            ' number.
            Dim sb As New System.Text.StringBuilder
            sb.Append(Name)
            sb.Append(vbCrLf)
            sb.Append(SearchKey)
            sb.Append(vbCrLf)
            sb.Append(WellUse)
            sb.Append(vbCrLf)
            sb.Append(SendConfiguration.AddressInfo.GetKeyString)
            Return sb.ToString()
        End Function

#End Region

#Region "Only For Package "	
        '****************************************************************
        ' Class member : Private m_PackageDataName
        ' Inherited    : No
        ' Purpose      : [Just for package] Retrieving the column name of package 			
        '****************************************************************
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' Runs once before any shared member is used. The 62 column names must stay in the same
        ''' order and count as PackageFieldArray in GetPackageDataRecord, because a header column
        ''' and a data value are matched only by position.
        ''' </summary>
        Shared Sub New()
            'Init m_PackageDataName 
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
            ' The space in this column name is part of the header text that is written out.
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
        ''' Get package header of Abbr (string separated by Tab char)
        ''' </summary>
        ''' <returns>header line by CSV format</returns>
        Public Shared Function GetPackageHeader() As String
            ' Appends every name but the last with a tab after it and then the last alone, so
            ' there is no trailing tab; for names A, B, C the result is A, tab, B, tab, C. It
            ' relies on the shared list never being empty.
            Dim sb As New StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next i
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Get package header of smime(encode file)
        ''' </summary>
        ''' <returns>header line by CSV format</returns>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated columns that line up one to one with the fields of
            ' GetSmimePackageDataRecord.
            Dim sb As New StringBuilder
            sb.Append("AddressType" & vbTab)
            sb.Append("AddressNo" & vbTab)
            sb.Append("CertSize" & vbTab)
            sb.Append("CertData")
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Get Photo package header
        ''' </summary>
        ''' <returns>header line by CSV format</returns>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five columns that line up with GetPhotoPackageDataRecord; unlike the S/MIME header,
            ' this one has an AddressKind column.
            Dim sb As New StringBuilder
            sb.Append("AddressType" & vbTab)
            sb.Append("AddressKind" & vbTab)
            sb.Append("AddressNo" & vbTab)
            sb.Append("PhotoSize" & vbTab)
            sb.Append("PhotoData")
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Get smime package data (string separated by Tab char)
        ''' </summary>
        ''' <returns>"AddressType, AddressNo, certSize, certData"</returns>
        Public Function GetSmimePackageDataRecord() As String
            ' The size stays 0 when no certificate data is present; otherwise it is the hex string
            ' length halved, since each byte takes two hex characters, so 256 characters give 128.
            Dim CertSize As Integer = 0
            Dim CertData As String = SendConfiguration.AddressInfo.CertificationData

            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The division produces a Double, and Convert.ToInt32 rounds it to the nearest
                ' even integer, so an odd length such as 5 gives 2.
                CertSize = Convert.ToInt32(CertData.Length / 2)
            End If

            ' Emits type "Abbr", the number, the byte count and the certificate data converted
            ' from hex by CDataUtility, in the order of GetSmimePackageHeader.
            Return "Abbr" & vbTab &
                    AbbrNo & vbTab &
                    CertSize & vbTab &
                    CDataUtility.ConvertHexDataToMimeData(CertData)
        End Function

        ''' <summary>
        ''' Get Photo Package Data
        ''' </summary>
        ''' <returns>string of tsv</returns>
        Public Function GetPhotoPackageDataRecord() As String
            ' Sized the same way as the certificate: hex length halved, or 0 when no photo data is
            ' present.
            Dim PhotoSize As Integer = 0
            Dim PhotoData As String = SendConfiguration.AddressInfo.PhotoData

            If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                PhotoSize = Convert.ToInt32(PhotoData.Length / 2)
            End If

            ' The AddressKind column is always the literal "Public" rather than the AddressKind
            ' property.
            Return "Abbr" & vbTab &
                    "Public" & vbTab &
                    AbbrNo & vbTab &
                    PhotoSize & vbTab &
                    CDataUtility.ConvertHexDataToMimeData(PhotoData)
        End Function


        ''' <summary>
        ''' Get package data (string separated by Tab char)
        ''' </summary>
        ''' <returns>a Abbr rocord</returns>
        Public Function GetPackageDataRecord() As String
            Dim sb As New StringBuilder

            ' Each entry is a dotted property path that CDataUtility.GetValueByPath resolves
            ' against this object. Position i here must stay the column named at position i in
            ' m_PackageDataName, so add or move both together.
            Dim PackageFieldArray As String() = _
                        {"AbbrNo",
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
                            "AddressKind",
                            "SendConfiguration.AddressInfo.ImageType",
                            "SendConfiguration.AddressInfo.IconID",
                            "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor",
                            "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray",
                            "Furigana",
                             "Language"}

            ' This assignment changes the object itself, not just the output, so after export
            ' AddressKind is "Public" even if it held another value before.
            AddressKind = "Public"       'DBNull -> Public

            ' Writes a tab after each value except the last, matching the header layout with no
            ' trailing tab.
            For i As Integer = 0 To PackageFieldArray.Length - 1
                Dim prop As String = PackageFieldArray(i)
                sb.Append(CDataUtility.GetValueByPath(Me, prop))

                If i <> PackageFieldArray.Length - 1 Then
                    sb.Append(vbTab)
                End If
            Next
            Return sb.ToString
        End Function
#End Region

#Region "Initialize value"


        ''' <summary>
        ''' 当該情報に対して初期値を設定する
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True the slot number and edit flag are cleared too, making the entry
            ' unregistered; with False they are kept and only the contents are reset.
            If _DoInit = True Then
                myAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other

            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested objects are reset in place rather than replaced, so anyone holding a
            ' reference to them sees the defaults; they must not be Nothing.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            ' Goes through the OldAbbrNo property, which writes the same backing field the
            ' constructor clears.
            OldAbbrNo = ""

        End Sub

#End Region

#Region "Constant"
        ''' <summary>
        ''' Number of digit.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Language_Other is the default for new and reset entries.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"
#End Region

#Region "Method"

        ''' <summary>
        ''' Left out of XML serialization and, like the link flags below, not included in Copy,
        ''' Equals or the package output.
        ''' </summary>
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Display number field.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Numeric numbers are zero padded to LENGTH_NUMBER digits, so "7" becomes "0007"
                ' and "12345" stays as it is; an empty or non-numeric number gives "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Judge that register environment is Well or not.
        ''' True : Well
        ''' False : Batch
        ''' When an administrator performs registration in batch of abbreviation,access is exclusive control by usage.
        ''' (When set to false/ it becomes possible to register in batch without caring about access is exclusive control.)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' An unset or empty flag counts as False. Any other value goes through CBool, so
                ' "True" or "false" convert, but text that is neither a Boolean word nor a number
                ' raises InvalidCastException.
                If (myWellUse Is Nothing OrElse myWellUse.Equals("")) Then
                    Return False
                End If
                Return CBool(myWellUse)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean's string form, "True" or "False", in the serialized WellUse
                ' field.
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' registered one.
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Only Modified, Appended and Registered count as entered; Deleted, NotRegistered and
            ' the error flags all fall through to False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    'none
            End Select
            Return False
        End Function

        ''' <summary>
        ''' can be edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' True for the flags that mean a change is pending (Modified, Appended, Deleted);
            ' Registered and NotRegistered give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    'edit stop 
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' over range.
        ''' </summary>
        Public Function IsError() As Boolean
            ' True only for the two error states, OnError and OnErrorDuplicate.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    'edit stop 
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' information is set.
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates, so an entry exists when it is entered or in error; an
            ' entry marked Deleted or NotRegistered does not exist.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' judge that your address type is [box,box body,box fiery] or not.
        ''' </summary>
        ''' <returns>True: your address type is [box,box body,box fiery]</returns>
        Public Function IsSendModeTypeBox() As Boolean
            ' Built on WhatIsMySendMode, so the same case-sensitive matching of the SendMode
            ' string applies.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' obtain what my mode of sending sender have been set by enum value.
        ''' when specified value is not exist,the return value is the enum's default value.
        ''' </summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Never assigned, so it still holds the enum's default (zero) value when Case Else
            ' returns it.
            Dim sendModeType As CEnumDefine.SendModeType
            ' Matching is exact and case-sensitive: "Email" maps to Email, but "email" falls
            ' through to Case Else. An empty string gives NotRegistered rather than the default.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return CEnumDefine.SendModeType.None
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered
                Case "BoxBody"
                    Return CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"
                    Return CEnumDefine.SendModeType.BoxFiery
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return CEnumDefine.SendModeType.WebDav
                Case Else
                    Return sendModeType
            End Select
        End Function

        ''' <summary>
        ''' obtain what my group of sending sender have been set by enum value.
        ''' when specified value is not exist,the return value is always DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Any SendGroup other than exactly "Scan" or "Fax", including an empty one, gives
            ' DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' judge which send group is ours.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            ' True only when WhatIsMySendGroup returns Scan.
            If (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' judge which send group is ours.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            ' True only when WhatIsMySendGroup returns Fax.
            If (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' your model type.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only "Monochrome" and "Color" are mapped; any other model leaves the function
            ' without a Return, so it yields the enum's default value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' address kind
        ''' </summary>
        Public Property AddressKind() As String
            Get
                ' Unlike the helper properties around it, this one has no XmlIgnore, so it is
                ' serialized, and Copy and Equals both include it.
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Backing field for IsLinkedToTsi; it starts False and is not copied, compared, reset by
        ''' SetDefault or serialized.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        <XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' Backing field for IsLinkedToForward, handled the same way as m_IsLinkedToTsi: starts
        ''' False and is not copied, compared, reset or serialized.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean
        <XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region

    End Class
End Namespace
