' Holds one abbreviated-dial address entry as strings plus nested send and fax configuration
' objects, and turns it into tab-separated export records. The shared constructor fills a fixed
' list of 59 column names. GetPackageHeader writes those names, and GetPackageDataRecord writes
' the matching values from 59 property paths in the same order, so the two lists must change
' together. The S/MIME and photo methods form two further formats: a four-column one and a
' five-column one, each with its own header. A single edit-state flag drives IsEntry, IsEdited,
' IsError and IsExist, while send-mode, send-group and target-model strings in the nested objects
' are mapped onto enumeration values. Copy carries every serialised field, Equals compares all of
' them except EditFlag, and neither touches OldAbbrNo or the two link flags.
Imports DRADEVIO.bt.psa.v4

Namespace Address
    ' <summary>
    ' Class for communication with PSRemoteScan.asmx web-service. Defines the parameters sent for abbreviation setting send or reception.
    ' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Abbr")> _
    Public Class CAbbr
        'Abbreviation No.
        'Key (non-repetition)
        Dim myAbbrNo As String = ""

        ''' <summary>
        ''' Destination name; it is also the first of the four CRLF-separated parts that
        ''' GetKeyString builds.
        ''' </summary>
        Dim myName As String = ""

        ''' <summary>
        ''' Starts empty, and SetDefault sets it back to String.Empty; it is exported as the
        ''' second-to-last column of the package record.
        ''' </summary>
        Dim myFurigana As String = String.Empty

        ''' <summary>
        ''' Defaults to the Language_Other constant, and SetDefault restores the same value;
        ''' Language_Zh_Cn is the only other language constant defined here.
        ''' </summary>
        Dim myLanguage As String = Language_Other

        'Search key
        Dim mySearchKey As String = ""
        'Common speed dial
        Dim myWellUse As String = False
        'Communication setting to enable send
        Dim myEnableCommunicationSetting As String = ""
        'Linking function parameter
        Dim mySendConfiguration As New Parameter.CSendConfiguration
        'Fax-specific parameters (Fiery)
        Dim myFaxConfiguration As New Parameter.CFaxConfiguration
        'Edit state flag of response data
        Dim myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

        ' Address type
        Dim myAddressKind As String = "Public"

        'Byte size of abbreviation number authorized in this system
        Public Const LENGTH_NUMBER As Integer = 4
        '<summary>
        'Chinese language ID
        '</summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        '<summary>
        'Language ID other than Chinese
        '</summary>
        Public Const Language_Other As String = "Other"

        ''' <summary>
        ''' Abbreviation No.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                ' The abbreviation number is kept as text. DispAbbrNo zero-pads it for display,
                ' and the collection's ItemByAbbrNo finds an entry by exact string equality on it.
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Destination name
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ' <summary>
        ' Phonetic alphabet name
        ' </summary>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property
        'Language ID
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        ''' <summary>
        ''' Search key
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
        ''' Common speed dial
        ''' </summary>
        Public Property WellUse() As String
            Get
                ' WellUse is a String even though its field starts from the Boolean False, so VB's
                ' implicit conversion stores the text "False". IsWellUse gives the Boolean view,
                ' and Equals compares this text case-insensitively.
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        '<summary>
        'Communication setting to enable send
        '</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Linking function parameter
        ''' </summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                ' Returns the live nested object rather than a copy, so a caller that changes it
                ' changes this entry; Copy calls SendConfiguration.Copy when an independent
                ' instance is needed.
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' Fax-specific parameters (Fiery)
        ''' </summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                ' Like SendConfiguration, this hands out the held object itself; its
                ' NetworkFaxMode.Model value feeds WhatIsMyTargetModel and the NetworkFaxModel
                ' export column.
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property
        '<summary>
        'Edit state flag of response data
        '</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                ' EditFlag is read by IsEntry, IsEdited and IsError but is not part of Equals, so
                ' two entries that differ only in edit state compare equal.
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Sub New()
        End Sub

        '''<summary>
        ''' Duplicates this object
        ''' </summary>
        Public Function Copy() As CAbbr
            'Create a new instance
            Dim objInfo As New CAbbr
            ' Each field is set through its property. Strings are immutable and need no copy,
            ' while the two configuration objects are duplicated through their own Copy, so edits
            ' to the copy don't reach this instance. OldAbbrNo, IsLinkedToTsi and
            ' IsLinkedToForward are not carried over and keep their defaults in the copy.
            With objInfo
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
                'Copy the address-type value
                .AddressKind = Me.AddressKind
            End With
            Return objInfo
        End Function
        '<param name="objInfo"></param>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Compares field by field and returns False at the first difference. Plain strings use
            ' ordinal String.Equals. WellUse is upper-cased on both sides, so "false" and "FALSE"
            ' match. The two configuration objects use their own Equals. EditFlag, OldAbbrNo and
            ' the link flags are not compared.
            With objInfo
                If Me.AbbrNo.Equals(.AbbrNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.Furigana.Equals(.Furigana) = False Then Return False
                If Me.Language.Equals(.Language) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                If Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then Return False
                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If Me.AddressKind.Equals(.AddressKind) = False Then Return False
            End With
            Return True
        End Function

        '<summary>
        'Returns the key string for this instance
        '</summary>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey, WellUse and the address key from
            ' SendConfiguration.AddressInfo with CRLF between them. For example, "Sales", "SL",
            ' "False" and key K give "Sales", CRLF, "SL", CRLF, "False", CRLF, K. AbbrNo is left
            ' out, so two entries with the same content under different numbers produce the same
            ' key.
            Dim buf As New System.Text.StringBuilder
            buf.Append(Me.Name)
            buf.Append(vbCrLf)
            buf.Append(Me.SearchKey)
            buf.Append(vbCrLf)
            buf.Append(Me.WellUse)
            buf.Append(vbCrLf)
            buf.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return buf.ToString
        End Function

        'Management list of package header names
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once, before the class is first used, and stores the header names in export order.
        ''' GetPackageDataRecord's path list must keep the same length and order (59 entries each)
        ''' so that every value lands under its header. The groups are interleaved: later
        ''' SendConfiguration, FaxConfiguration and common columns are added at the end rather than
        ''' beside their first block.
        ''' </summary>
        Shared Sub New()
            '---Common
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("SendMode")

            '---SendConfiguration
            'Note: Add additional response parameters here when necessary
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
            ' Pairs with the path SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo in
            ' GetPackageDataRecord; the header text is used exactly as written here.
            m_PackageDataName.Add("IPAddressFax PortNo")
            ' The main record has its own SmimeData column, read from AddressInfo.SmimeData; it is
            ' separate from the certificate data that GetSmimePackageDataRecord writes.
            m_PackageDataName.Add("SmimeData")

            '---FaxConfiguration
            'Note: Add additional response parameters here when necessary
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            ' Heads the column filled from FaxConfiguration.NetworkFaxMode.Model, the same value
            ' that WhatIsMyTargetModel maps to Monochrome or Color.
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

            '---SendConfiguration
            'Note: Add additional response parameters here when necessary
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")

            '---Common
            'Note: Add additional response parameters here when necessary
            m_PackageDataName.Add("AddressKind")

            '---SendConfiguration
            'Note: Add additional response parameters here when necessary
            m_PackageDataName.Add("ImageType")
            ' ImageType and IconID both come from SendConfiguration.AddressInfo, and they sit
            ' between the AddressKind column and the two JPEG compression columns.
            m_PackageDataName.Add("IconID")

            '---FaxConfiguration
            'Note: Add additional response parameters here when necessary
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")

            '---Common
            'Note: Add additional response parameters here when necessary
            m_PackageDataName.Add("Furigana")
            ' Language is the last header, so GetPackageHeader writes it without a trailing tab.
            m_PackageDataName.Add("Language")
        End Sub
        ''' <summary>
        ''' Returns the package header names
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            ' Writes every name except the last followed by a tab, then the last name alone,
            ' giving names separated by single tabs with nothing after the final one. Indexing at
            ' Count - 1 relies on the shared constructor, which always adds its 59 names before
            ' any shared member runs.
            Dim buf As New System.Text.StringBuilder
            'Append all but the last column name
            For i As Integer = 0 To m_PackageDataName.Count - 2
                buf.Append(m_PackageDataName(i) + vbTab)
            Next i
            'Append the last column name
            buf.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return buf.ToString
        End Function

        ''' <summary>
        ''' Returns the S/MIME package header names
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated columns that GetSmimePackageDataRecord fills one-to-one: the
            ' literal "Abbr", the abbreviation number, the byte count and the converted
            ' certificate data.
            Dim header As String
            header = "AddressType" + ControlChars.Tab
            header = header + "AddressNo" + ControlChars.Tab
            header = header + "CertSize" + ControlChars.Tab
            header = header + "CertData"
            Return header
        End Function

        ''' <summary>
        ''' Returns the photo package header names
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five columns, with AddressKind between the type and the number;
            ' GetPhotoPackageDataRecord always writes "Public" into that column.
            Dim header As String
            header = "AddressType" + ControlChars.Tab
            header = header + "AddressKind" + ControlChars.Tab
            header = header + "AddressNo" + ControlChars.Tab
            header = header + "PhotoSize" + ControlChars.Tab
            header = header + "PhotoData"
            Return header
        End Function
        ''' <summary>
        ''' Returns the structure of the object in SMIME data export packaging format
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            ' The size counts two characters per byte: a 512-character string gives 256.
            ' Convert.ToInt32 rounds the Double result of the division, so an odd length such as 7
            ' gives 3.5, which rounds to the even value 4.
            Dim SmimeDataSize As Integer = 0
            Dim SmimeData As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' When there is no certificate data, the size column stays 0.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                SmimeDataSize = Convert.ToInt32(SmimeData.Length / 2)
            End If
            ' Fields follow the order of GetSmimePackageHeader; the & operator turns the integer
            ' size into text.
            Return "Abbr" & ControlChars.Tab & _
                    Me.AbbrNo & ControlChars.Tab & _
                    SmimeDataSize & ControlChars.Tab & _
                    DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(SmimeData)
        End Function
        ''' <summary>
        ''' Returns the structure of the object in PHOTO data export packaging format
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim PhotoDataSize As Integer = 0
            ' Same size rule as the S/MIME record, applied to AddressInfo.PhotoData: two
            ' characters per byte, and 0 when the data is Nothing.
            Dim PhotoData As String = Me.SendConfiguration.AddressInfo.PhotoData
            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                PhotoDataSize = Convert.ToInt32(PhotoData.Length / 2)
            End If
            ' The AddressKind column is always the literal "Public", whatever this instance's
            ' AddressKind holds; the other fields follow GetPhotoPackageHeader.
            Return "Abbr" & ControlChars.Tab & _
                    "Public" & ControlChars.Tab & _
                    Me.AbbrNo & ControlChars.Tab & _
                    PhotoDataSize & ControlChars.Tab & _
                    DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(PhotoData)
        End Function

        ''' <summary>
        ''' Returns the structure of the object in export packaging format, except SMIME data, etc.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim strValue As String
            Dim buf As New System.Text.StringBuilder

            ' Each entry is a dotted property path read from this object, listed in exactly the
            ' order of the shared header names. Inserting a path here without inserting its header
            ' at the same position shifts every later column under the wrong name.
            Dim valList() As String = {"AbbrNo", _
                    "Name", _
                    "SearchKey", _
                    "WellUse", _
                    "SendConfiguration.AddressInfo.SendMode", _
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
                    "Language"}

            'Need to be reset to default because otherwise an old value from the instance would remain.
            Me.AddressKind = "Public"

            ' Resolves each path on this instance through GetValueByPath, with a tab between
            ' values and none after the last, mirroring GetPackageHeader. Because AddressKind was
            ' reset just before the loop, its column is always "Public", and the instance keeps
            ' that value afterwards.
            For i As Integer = 0 To valList.Length - 1
                strValue = valList(i)
                buf.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, strValue))
                If i <> valList.Length - 1 Then buf.Append(vbTab)
            Next i

            'Return resulting string
            Return buf.ToString
        End Function

        ''' <summary>
        ''' Release Settings
        ''' </summary>
        ''' <param name="_DoInit"></param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' Only with _DoInit True do the number and edit flag return to "" and NotRegistered;
            ' with False, an entry keeps its slot number and edit state while its content is
            ' cleared.
            If _DoInit = True Then
                'These items are also not initialized when generating a NEW ADDRESS.
                myAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            ' Stores the text "False" through implicit conversion, as the field initializer does,
            ' so IsWellUse then reads False.
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested configuration objects are reset in place through their own SetDefault
            ' rather than replaced, so any other holder of a reference to them sees the reset
            ' values.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            'Specify that public data is to be used
            myAddressKind = "Public"
            ' Cleared through its property; IsLinkedToTsi and IsLinkedToForward are left as they
            ' are.
            Me.OldAbbrNo = ""
        End Sub

        '"Old abbreviation No."
        Private myOldAbbrNo As String = ""
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                ' XmlIgnore keeps this value out of the serialised Abbr element, so it exists only
                ' in memory. In this class it is written by SetDefault and never read.
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Abbreviation No. (for screen display)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Numeric text is left-padded with zeros to four characters, so "7" becomes
                ' "0007", while a longer number such as "12345" comes back unchanged. Non-numeric
                ' or empty text gives "". The width matches LENGTH_NUMBER but is written as the
                ' literal 4.
                If IsNumeric(myAbbrNo) = True Then
                    Return myAbbrNo.PadLeft(4, "0")
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Common speed dial (boolean)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing or empty text reads as False; any other stored string is converted to
                ' Boolean, so "True" or "False" gives the matching value. The setter stores the
                ' Boolean back as its text form.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return myWellUse
                End If
            End Get
            Set(ByVal Value As Boolean)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' Detect whether data remains registered
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as present; every other flag, including
            ' Deleted, NotRegistered and the error states, returns False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Detect whether the data was modified
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Registered returns False because the entry is unchanged, while Deleted returns True
            ' even though IsEntry treats a Deleted entry as absent.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Detects error conditions due to duplicate abbreviation No. via the data network
        ''' </summary>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only flags that return True.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Detect whether the data remains registered
        ''' </summary>
        Public Function IsExist() As Boolean
            ' True for any entry flag or error flag, so an entry marked OnError counts as existing
            ' even though IsEntry is False. Or evaluates both calls, which only read the flag.
            Return (IsEntry() Or IsError())
        End Function
        ''' <summary>
        ''' Detect whether this SendMode uses the box
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' Plain Box, BoxBody and BoxFiery all count as box sending; every other mode from
            ' WhatIsMySendMode returns False.
            Select Case Me.WhatIsMySendMode
                Case Common.CEnumDefine.SendModeType.Box, _
                        Common.CEnumDefine.SendModeType.BoxBody, _
                        Common.CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Returns the SendMode
        ''' </summary>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' Maps the exact SendMode text onto the enumeration. A Nothing string matches the ""
            ' case, because VB string comparison treats Nothing as empty, and so gives
            ' NotRegistered.
            Dim sendMode As String = Me.mySendConfiguration.AddressInfo.SendMode
            Select Case sendMode
                Case "Email"
                    Return Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return Common.CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return Common.CEnumDefine.SendModeType.None
                Case ""
                    Return Common.CEnumDefine.SendModeType.NotRegistered
                Case "BoxBody"
                    Return Common.CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"
                    Return Common.CEnumDefine.SendModeType.BoxFiery
                Case "SipFax"
                    Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return Common.CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return Common.CEnumDefine.SendModeType.WebDav
            End Select
        End Function
        ''' <summary>
        ''' Detect SendGroup
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognised; any other text, including Nothing or "", gives
            ' DoNotCare.
            Dim sendGroup As String = Me.mySendConfiguration.SendGroup
            Select Case sendGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Detect whether the SendGroup is Scan
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            ' True only for Scan; Fax and DoNotCare both return False.
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Detect whether the SendGroup is Fax
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            ' True only for Fax, decided by the same mapping as IsSendGroupScan.
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Retrieve the target model
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' Reads NetworkFaxMode.Model, the value exported under the NetworkFaxModel header, and
            ' maps "Monochrome" and "Color" onto the target model type.
            Dim targetModel As String = Me.myFaxConfiguration.NetworkFaxMode.Model
            Select Case targetModel
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

        '------- Address handling function

        ''' <summary>
        ''' Address Kind
        ''' </summary>
        Public Property AddressKind() As String
            Get
                ' Starts as "Public" and is forced back to "Public" by both SetDefault and
                ' GetPackageDataRecord; it is included in Copy and in Equals.
                Return Me.myAddressKind
            End Get
            Set(ByVal value As String)
                Me.myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' Indicates that address is to be used in communication
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                ' XmlIgnore, not copied by Copy and not reset by SetDefault, so the flag stays
                ' only on the instance that set it.
                Return Me.m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' Indicates that address is to be used in transfer group
        ''' </summary>
        Private m_IsLinkedToForward As Boolean
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                ' Follows the same rules as IsLinkedToTsi: it is not serialised, not copied and
                ' not reset.
                Return Me.m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToForward = value
            End Set
        End Property

    End Class
End Namespace
