' Holds one abbreviation address entry: its number, name, furigana, language, search key,
' common-use flag and nested send, fax and permission settings, plus an edit-state flag and a few
' runtime-only flags. The class is XML-serializable under the type name "Abbr", and every property
' marked XmlIgnore stays out of that XML. Copy and Equals walk the same fields and hand the nested
' objects to their own Copy and Equals, so those objects must never be Nothing. GetPackageHeader
' and GetPackageDataRecord build a tab-separated header and a matching data row; the S/MIME and
' photo methods build their own smaller header and row pairs. The Is* and WhatIsMy* methods turn
' the stored flag and mode strings into booleans and enums.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility


Namespace Address
    ''' <summary>
    ''' The XmlType name "Abbr" is the element name the XML serializer reads and writes, so renaming
    ''' the class does not change the stored format. Renaming this attribute value would change it.
    ''' </summary>
    <XmlType(TypeName:="Abbr")> Public Class CAbbr

#Region "Const is new"
        ''' <summary>
        ''' Four is also the width DispAbbrNo pads to, but DispAbbrNo uses its own literal 4 rather
        ''' than this constant, so the two must be kept in step by hand.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' These are the two language values the class defines; the constructor and SetDefault both
        ''' start an entry at Language_Other.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#End Region

#Region "Member is new"
        ''' [Member] Index of abbreviations
        Private myAbbrNo As String
        ''' [Member] Abbreviations name
        Private myName As String
        ''' [Member] Abbreviations Furigana
        Private myFurigana As String
        ''' [Member] Abbreviations language
        Private myLanguage As String

        ''' [Member] Search key
        Private mySearchKey As String
        ''' [Member] Abbreviations is of common use
        Private myWellUse As String
        ''' [Member] Communication setting Enable
        Private myEnableCommunicationSetting As String
        ''' [Member] Send setting
        Private mySendConfiguration As CSendConfiguration
        ''' [Member] Fax setting
        Private myFaxConfiguration As CFaxConfiguration
        ''' [Member] Edit flag, [Information] About Edit
        Private myEditFlag As EEditFlag
        ''' [Member] Data permission
        Private myReferLicence As CReferLicence
        ''' [Member] Address kind
        Private myAddressKind As String
        ''' [Member] old Index of abbreviations (only use CompareInfo)
        Private myOldAbbrNo As String
#End Region

#Region "Property is new"
#Region "AbbrNo property"
        ''' <summary>
        ''' AbbrNo property
        ''' </summary>
        ''' <value>[Member] Index of abbreviations</value>
        ''' <returns>[Member] Index of abbreviations</returns>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property
#End Region

#Region "Name property"
        ''' <summary>
        ''' Name property
        ''' </summary>
        ''' <value>[Member] Abbreviations name</value>
        ''' <returns>[Member] Abbreviations name</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
#End Region

#Region "Furigana property"
        ''' <summary>
        ''' Furigana property
        ''' </summary>
        ''' <value>[Member] Abbreviations furigana</value>
        ''' <returns>[Member] Abbreviations furigana</returns>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property
#End Region

#Region "Language property"
        ''' <summary>
        ''' Language property
        ''' </summary>
        ''' <value>[Member] Abbreviations language</value>
        ''' <returns>[Member] Abbreviations language</returns>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
#End Region

#Region "SearchKey property"
        ''' <summary>
        ''' SearchKey property
        ''' </summary>
        ''' <value>[Member] Search key</value>
        ''' <returns>[Member] Search key</returns>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
#End Region

#Region "WellUse property"
        ''' <summary>
        ''' WellUse property
        ''' </summary>
        ''' <value>[Member] Abbreviations is of common use</value>
        ''' <returns>[Member] Abbreviations is of common use</returns>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property
#End Region

#Region "EnableCommunicationSetting property"
        ''' <summary>
        ''' EnableCommunicationSetting property
        ''' </summary>
        ''' <value>[Member] Communication setting Enable</value>
        ''' <returns>[Member] Communication setting Enable</returns>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property
#End Region

#Region "SendConfiguration property"
        ''' <summary>
        ''' SendConfiguration property
        ''' </summary>
        ''' <value>[Member] Send setting</value>
        ''' <returns>[Member] Send setting</returns>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
#End Region

#Region "FaxConfiguration property"
        ''' <summary>
        ''' FaxConfiguration property
        ''' </summary>
        ''' <value>[Member] Fax setting</value>
        ''' <returns>[Member] Fax setting</returns>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property
#End Region

#Region "EditFlag property"
        ''' <summary>
        ''' EditFlag property
        ''' </summary>
        ''' <value>[Member] Edit flag, [Information] About Edit</value>
        ''' <returns>[Member] Edit flag, [Information] About Edit</returns>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
#End Region

#Region "ReferLicence property"
        ''' <summary>
        ''' ReferLicence property
        ''' </summary>
        ''' <value>[Member] Data permission</value>
        ''' <returns>[Member] Data permission</returns>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property
#End Region

#End Region

#Region "Constructor is new"
        ''' <summary>
        ''' Puts the entry in its "not registered" state. Each string gets a non-Nothing value and
        ''' each nested object gets an instance, because Equals, Copy, GetKeyString and SetDefault
        ''' call members on them without checking for Nothing.
        ''' </summary>
        Public Sub New()
            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = CAbbr.Language_Other

            mySearchKey = ""
            ' CStr(False) gives the text "False", which is the same form the IsWellUse setter
            ' writes, so the getter's CBool can read it back.
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            ' These three nested objects are created here and only reset in place by SetDefault,
            ' so the reference stays the same for the life of the entry unless a caller assigns a
            ' new one.
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            ' NotRegistered matches none of the cases in IsEntry, IsEdited or IsError, so a new
            ' entry reports False from all of them and from IsExist.
            myEditFlag = EEditFlag.NotRegistered
            myReferLicence = New CReferLicence
            ' "Public" is also the value GetPackageDataRecord forces into this field and the
            ' literal written in the photo record.
            myAddressKind = "Public"
            myOldAbbrNo = ""
            myIsWriteFailDuringJobExecution = False
        End Sub
#End Region

#Region "Copy function is new"
        ''' <summary>
        ''' Copy function
        ''' </summary>
        ''' <returns>CAbbr class</returns>
        Public Function Copy() As CAbbr

            ' Builds a new instance and copies the fields into it. The three nested settings
            ' objects are duplicated through their own Copy, so changing the copy's send, fax or
            ' permission settings leaves this entry alone. The strings are assigned by reference,
            ' which is harmless because strings are immutable.
            Dim tmp As New CAbbr

            With tmp
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag

                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language

                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Calls Copy on each nested object, so each one must be non-Nothing or this line
                ' throws before the copy is returned.
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
                ' OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not assigned here, so the
                ' copy keeps the constructor's values for them: "" and False.
                .IsWriteFailDuringJobExecution = Me.IsWriteFailDuringJobExecution
            End With

            Return tmp
        End Function

#End Region

#Region "Equals function is new"
        ''' <summary>
        ''' Equals function
        ''' </summary>
        ''' <param name="objInfo">Object of comparison</param>
        ''' <returns>True:Equals,False:NotEquals</returns>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Compares field by field and returns False at the first difference. EditFlag,
            ' OldAbbrNo and the two link flags are not compared, so entries that differ only in
            ' edit state count as equal. This takes a CAbbr parameter, so it runs only when the
            ' argument's static type is CAbbr; calls typed as Object use the inherited Equals.
            With objInfo
                ' Calling String.Equals on this entry's value throws if the value is Nothing.
                ' Reading the other entry's value throws if objInfo itself is Nothing.
                If AbbrNo.Equals(.AbbrNo) = False Then Return False

                If Name.Equals(.Name) = False Then Return False
                If Furigana.Equals(.Furigana) = False Then Return False
                If Language.Equals(.Language) = False Then Return False

                If SearchKey.Equals(.SearchKey) = False Then Return False
                ' WellUse is compared after ToUpper, so "True" and "TRUE" match. Every other
                ' string field must match exactly.
                If WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then Return False
                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
                ' GetPackageDataRecord overwrites AddressKind with "Public", so after an export
                ' the entry can compare equal to one that had a different kind before.
                If AddressKind.Equals(.AddressKind) = False Then Return False
                If IsWriteFailDuringJobExecution.Equals(.IsWriteFailDuringJobExecution) = False Then Return False

            End With
            Return True
        End Function

#End Region

#Region "Equals2 function is new"
        ''' <summary>
        ''' Joins Name, SearchKey, WellUse and the address info's own key string with CRLF between
        ''' them. AbbrNo and the edit state are not included, so two entries that differ only in
        ''' number produce the same string. For example, Name "A", SearchKey "K" and WellUse "False"
        ''' give "A", CRLF, "K", CRLF, "False", CRLF, then the address key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim s As StringBuilder = New StringBuilder

            ' ** append member
            s.Append(Me.Name)
            s.Append(vbCrLf)
            s.Append(Me.SearchKey)
            s.Append(vbCrLf)
            s.Append(Me.WellUse)
            s.Append(vbCrLf)
            ' Reads SendConfiguration.AddressInfo without a check, so both must be non-Nothing.
            s.Append(Me.SendConfiguration.AddressInfo.GetKeyString)

            ' ** return
            Return s.ToString

        End Function
#End Region

#Region "ToString is new"
        ''' <summary>
        ''' Package data name
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As StringCollection = New StringCollection
        ''' <summary>
        ''' Fills the column names for the package header once per process, before any member of the
        ''' class is first used. This list and the path array in GetPackageDataRecord both hold 62
        ''' entries in the same order, and column i of the header labels column i of each record, so
        ''' a column must be added, removed or moved in both places together.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            ''' [SendMode]
            m_PackageDataName.Add("SendMode")
            ''' [UseReferLicence]
            m_PackageDataName.Add("UseReferLicence")
            ''' [ReferPossibleLevel]
            m_PackageDataName.Add("ReferPossibleLevel")
            ''' [ReferGroupNo]
            m_PackageDataName.Add("ReferGroupNo")
            ' The names from here on label the nested send-mode settings: e-mail, FTP, SMB, box,
            ' fax and the other destinations, in the same order as their paths in
            ' GetPackageDataRecord.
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
            ''' [FaxCapability]
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            ''' [NetworkFaxModel]
            m_PackageDataName.Add("NetworkFaxModel")
            ''' [IfaxCapability]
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

            ' These columns line up with AddressKind, ImageType, IconID, the two JPEG compression
            ' flags, Furigana and Language at the end of the record's path array.
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")

            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")

            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' Separated by tab, all package data to header
        ''' </summary>
        ''' <returns>Header package data</returns>
        Public Shared Function GetPackageHeader() As String
            ' Writes every name but the last followed by a tab, then the last name without one, so
            ' 62 names give 61 tabs and no trailing separator. It reads the item at Count - 1,
            ' which needs a non-empty list; the shared constructor always provides that.
            Dim s As StringBuilder = New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                s.Append(m_PackageDataName(i) + vbTab)
            Next
            s.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return s.ToString
        End Function

        ''' <summary>
        ''' Get package data header of smime
        ''' </summary>
        ''' <returns>Header of smime package data</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated column names. GetSmimePackageDataRecord writes one row in this
            ' same order.
            Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
        End Function

        ''' <summary>
        ''' Get package data header of photo
        ''' </summary>
        ''' <returns>Header of photo package data</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five tab-separated column names. GetPhotoPackageDataRecord writes one row in this
            ' same order.
            Return "AddressType" + vbTab + "AddressKind" + vbTab + "AddressNo" + vbTab + "PhotoSize" + vbTab + "PhotoData"
        End Function

        ''' <summary>
        ''' Get a record of import data of smime
        ''' </summary>
        ''' <returns>A record of import data of smime</returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            ' Builds one S/MIME row: the literal "Abbr", the entry number, the byte count of the
            ' certificate and the certificate converted by ConvertHexDataToMimeData. The byte
            ' count is 0 when CertificationData is Nothing; otherwise it is half the hex text
            ' length, since each byte takes two hex characters.
            Dim intBinaryLength As Integer = 0
            Dim CertificationData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If (Not (Me.SendConfiguration.AddressInfo.CertificationData Is Nothing)) Then
                ' The division gives a Double, and Convert.ToInt32 rounds it to the nearest even
                ' integer. "0A1B2C" has length 6 and gives 3; an odd length such as 7 gives 3.5,
                ' which rounds to 4.
                intBinaryLength = Convert.ToInt32(CertificationData.Length / 2)
            End If
            ' The value goes to ConvertHexDataToMimeData even when it is Nothing; only the length
            ' above is guarded.
            Return "Abbr" & vbTab & _
                    Me.AbbrNo & vbTab & _
                    intBinaryLength & vbTab & _
                    ConvertHexDataToMimeData(CertificationData)
        End Function

        ''' <summary>
        ''' Get a record of export data of photo
        ''' </summary>
        ''' <returns>A record of export data of photo</returns>
        ''' <remarks></remarks>
        Public Function GetPhotoPackageDataRecord() As String
            ' Works the same way as the S/MIME row, but on PhotoData: a Nothing value gives a byte
            ' count of 0, otherwise half the hex length.
            Dim intBinaryLength As Integer = 0
            Dim PhotoData As String = Me.SendConfiguration.AddressInfo.PhotoData
            If (Not (Me.SendConfiguration.AddressInfo.PhotoData Is Nothing)) Then
                intBinaryLength = Convert.ToInt32(PhotoData.Length / 2)
            End If
            ' The AddressKind column is always the literal "Public" here, not the value of the
            ' AddressKind property.
            Return "Abbr" & vbTab & "Public" & vbTab & _
                    Me.AbbrNo & vbTab & _
                    intBinaryLength & vbTab & _
                    ConvertHexDataToMimeData(PhotoData)
        End Function

        ''' <summary>
        ''' Get data to be packaged (by tab)
        ''' </summary>
        ''' <returns>Package data</returns>
        Public Function GetPackageDataRecord() As String
            Dim br As StringBuilder = New StringBuilder

            ' Each string is a dotted property path resolved against this entry by
            ' CDataUtility.GetValueByPath. The order must match the names in the shared
            ' constructor, so entry i here fills the column that GetPackageHeader labels with name
            ' i.
            Dim strBuff() As String = {"AbbrNo", _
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

            ' This assignment changes the entry itself, not just the output. After any export
            ' AddressKind stays "Public", which affects Equals and later Copy calls.
            Me.AddressKind = "Public"

            For i As Integer = 0 To strBuff.Length - 1
                Dim myPath As String = strBuff(i)
                ' Each path's value is appended in turn, so the row has the same number of columns
                ' as the header.
                br.Append(CDataUtility.GetValueByPath(Me, myPath))
                ' A tab is added after every value except the last, the same layout
                ' GetPackageHeader uses, so a row from 62 paths has 61 tabs.
                If i <> strBuff.Length - 1 Then
                    br.Append(vbTab)
                End If
            Next

            Return br.ToString
        End Function
#End Region

#Region "SetDefault function is new"
        ''' <summary>
        ''' SetDefault function
        ''' </summary>
        ''' <param name="_DoInit">
        ''' True : Reset all data,
        ''' False : Reset all data except index</param> 
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True the number and edit flag are cleared as well; with False they are
            ' kept and every other field is reset. Unlike the constructor, this sets SearchKey to
            ' Language_Other ("Other") rather than "". The nested objects are reset in place
            ' through their own SetDefault, so they must be non-Nothing, and a caller holding a
            ' reference to one of them sees the reset. The two link flags are not touched.
            If _DoInit = True Then
                ''' [AbbrNo]
                myAbbrNo = ""
                ''' [EditFlag]
                myEditFlag = EEditFlag.NotRegistered
            End If

            ''' [Name]
            myName = ""
            ''' [Furigana]
            myFurigana = String.Empty
            ''' [Language]
            myLanguage = CAbbr.Language_Other

            ''' [SearchKey]
            mySearchKey = CAbbr.Language_Other
            ''' [WellUse]
            myWellUse = CStr(False)
            ''' [EnableCommunicationSetting]
            myEnableCommunicationSetting = ""
            ''' [SendConfiguration]
            mySendConfiguration.SetDefault()
            ''' [FaxConfiguration]
            myFaxConfiguration.SetDefault()
            ''' [ReferLicence]
            myReferLicence.SetDefault()
            ''' [AddressKind]
            myAddressKind = "Public"
            ''' [OldAbbrNo]
            OldAbbrNo = ""
            ''' [IsWriteFailDuringJobExecution]
            myIsWriteFailDuringJobExecution = False
        End Sub
#End Region

#Region "IsEntry function"
        ''' <summary>
        ''' Is entry
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as entries. Deleted, NotRegistered and the
            ' two error states do not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    IsEntry = True
                Case Else
                    IsEntry = False
            End Select
        End Function
#End Region

#Region "IsEdited function"
        ''' <summary>
        ''' Is edited
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edited. Registered is an entry but not
            ' edited, and Deleted is edited but not an entry.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    IsEdited = True
                Case Else
                    IsEdited = False
            End Select
        End Function
#End Region

#Region "IsError function"
        ''' <summary>
        ''' Is error
        ''' </summary>
        ''' <returns></returns>
        Public Function IsError() As Boolean
            ' Only the two error states, OnError and OnErrorDuplicate, return True.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    IsError = True
                Case Else
                    IsError = False
            End Select
        End Function
#End Region

#Region "IsExist function"
        ''' <summary>
        ''' Is exist
        ''' </summary>
        ''' <returns></returns>
        Public Function IsExist() As Boolean
            ' True for any entry or error state. Deleted and NotRegistered give False. Or
            ' evaluates both calls even when the first is True, which has no effect here because
            ' both only read myEditFlag.
            Return (IsEntry() Or IsError())
        End Function
#End Region

#Region "IsSendModeTypeBox function"
        ''' <summary>
        ''' Check that SendMode on public address is SendModeType.(Box,BoxBody,BoxFiery)
        ''' </summary>
        ''' <returns>True:SendModeType.(Box,BoxBody,BoxFiery)</returns>
        ''' <remarks></remarks>
        Function IsSendModeTypeBox() As Boolean
            ' Works on the enum from WhatIsMySendMode, so a SendMode string that matches no case
            ' there gives the enum's default value, and the result is True only if that default is
            ' one of the three box types.
            Dim enumSendModeType As CEnumDefine.SendModeType = Me.WhatIsMySendMode()
            Select Case enumSendModeType
                Case CEnumDefine.SendModeType.Box, _
                     CEnumDefine.SendModeType.BoxBody, _
                     CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

#Region "SendModeType function"
        ''' <summary>
        ''' Is what send mode
        ''' </summary>
        ''' <returns>SendModeType of Essential Parameter definition </returns>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            'Email,Ftp,Smb,Fax,Box,Ifax,Abbr,GroupAbbr,UniversalSend,None,""
            Select Case mySendConfiguration.AddressInfo.SendMode
                ' Maps the stored SendMode text to the enum one exact string at a time. A string
                ' with no case leaves the function without a Return, so it yields the enum's zero
                ' value, whatever member that is.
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
                ' An empty string maps to NotRegistered, not to None. Because VB string comparison
                ' treats Nothing as "", a Nothing SendMode lands here too.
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
            End Select
        End Function

        ''' <summary>
        ''' Is what send group
        ''' </summary>
        ''' <returns>SendGroupType of Essential Parameter definition</returns>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Fax,Scan,""
            Select Case mySendConfiguration.SendGroup
                ' Only "Scan" and "Fax" are recognized. Anything else, including "" and Nothing,
                ' gives DoNotCare, so both IsSendGroupScan and IsSendGroupFax are False for it.
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' True only when SendGroup is exactly "Scan".
            Return (WhatIsMySendGroup() = SendGroupType.Scan)
        End Function

        Public Function IsSendGroupFax() As Boolean
            ' True only when SendGroup is exactly "Fax".
            Return (WhatIsMySendGroup() = SendGroupType.Fax)
        End Function


        ''' <summary>
        ''' Is what target model
        ''' </summary>
        ''' <returns>TargetModelType of Essential Parameter definition</returns>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Color,Monochrome,""
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                ' Only "Monochrome" and "Color" are mapped. Any other Model value, including "",
                ' falls out of the Select with no Return and yields TargetModelType's zero value.
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function
#End Region

#Region "AddressKind property"
        ''' <summary>
        ''' AddressKind property
        ''' </summary>
        ''' <value>a character string of FavoritesMark</value>
        ''' <returns>a character string of FavoritesMark</returns>
        Public Property AddressKind() As String
            Get
                ' Set to "Public" by the constructor and SetDefault, and forced to "Public" by
                ' GetPackageDataRecord. Equals compares it and Copy carries it over.
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property
#End Region

#Region "OldAbbrNo property"
        ''' <summary>
        ''' OldAbbrNo property
        ''' </summary>
        ''' <value>[Member] old Index of abbreviations</value>
        ''' <returns>[Member] old Index of abbreviations</returns>
        <XmlIgnore()> Public Property OldAbbrNo() As String
            Get
                ' Marked XmlIgnore, so it is not saved with the entry. Copy does not carry it over
                ' and Equals does not compare it; only SetDefault clears it.
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property
#End Region

#Region "DispAbbrNo property is new"
        ''' <summary>
        ''' DispAbbrNo property
        ''' </summary>
        ''' <value>Index of abbreviations when display</value>
        ''' <returns>Index of abbreviations when display</returns>
        <XmlIgnore()> Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Pads a numeric number to four characters with leading zeros, so "7" becomes
                ' "0007". Longer values such as "12345" are not cut. Any text IsNumeric accepts is
                ' padded as it stands, so "1.5" becomes "01.5", and text that IsNumeric rejects
                ' gives "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

#Region "IsWellUse property is new"
        ''' <summary>
        ''' IsWellUse property
        ''' </summary>
        ''' <value>True:is of common use,False:is not of common use</value>
        ''' <returns>True:is of common use,False:is not of common use</returns>
        <XmlIgnore()> Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" both read as False, so the CBool call below never sees them.
                If myWellUse Is Nothing OrElse myWellUse.Equals("") Then Return False
                ' CBool parses the stored text, so "True" and "False" read back as expected, and
                ' numeric text converts as a number (nonzero is True). Any other text throws
                ' InvalidCastException.
                Return CBool(myWellUse)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", which is the same form the constructor uses and which
                ' Equals matches regardless of letter case.
                myWellUse = CStr(value)
            End Set
        End Property
#End Region

#Region "IsWriteFailDuringJobExecution property is new"
        ''' <summary>
        ''' IsWriteFailDuringJobExecution property
        ''' </summary>
        ''' <value>True:can not write,False:can write</value>
        ''' <returns>True:can not write,False:can write</returns>
        <XmlIgnore()> Public Property IsWriteFailDuringJobExecution() As Boolean
            Get
                ' Runtime-only flag: it is excluded from XML, carried by Copy, compared by Equals,
                ' and cleared by the constructor and SetDefault.
                Return Me.myIsWriteFailDuringJobExecution
            End Get
            Set(ByVal value As Boolean)
                Me.myIsWriteFailDuringJobExecution = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' [Member] Write fail during job execution
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsWriteFailDuringJobExecution As Boolean

        ''' <summary>
        ''' Flag's see document
        ''' </summary>
        ''' <remarks></remarks>
        Private m_IsLinkedToTsi As Boolean
        ''' <summary>
        ''' Runtime-only flag: it is excluded from XML, not carried by Copy, not compared by Equals
        ''' and not reset by SetDefault. It starts as False.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToTsi = Value
            End Set
        End Property

        Private m_IsLinkedToForward As Boolean
        ''' <summary>
        ''' Handled like IsLinkedToTsi: excluded from XML, not copied, compared or reset, and False
        ''' until a caller sets it.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToForward = Value
            End Set
        End Property

    End Class

End Namespace
