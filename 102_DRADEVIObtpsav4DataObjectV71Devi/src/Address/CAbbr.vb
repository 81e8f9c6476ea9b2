' Holds one address-book entry: its number, name, reading, language, search key, a frequently-used
' flag stored as a string, nested send, fax and referral settings, and an edit-state flag. The
' edit flag drives the IsEntry, IsEdited, IsError and IsExist checks, and the send-mode and
' send-group strings are mapped to enums for callers. For export, GetPackageHeader and
' GetPackageDataRecord build one tab-separated header row and one data row whose columns line up
' position by position. The S/MIME and photo header/record pairs do the same with fixed columns,
' turning hex payloads into MIME text. Public read/write properties are XML-serialized under the
' type name "Abbr", except those marked XmlIgnore.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace Address
    ''' <summary>
    ''' Address information class
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Abbr")> _
    Public Class CAbbr

        ''' <summary>
        ''' Entry number as text; DispAbbrNo only shows it when it parses as a number, and the
        ''' constructor starts it empty.
        ''' </summary>
        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        ''' <summary>
        ''' Defaults to Language_Other in both the constructor and SetDefault; Language_Zh_Cn is the
        ''' other value defined here.
        ''' </summary>
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' "True"/"False"のいずれかです
        ''' </summary>
        ''' <remarks></remarks>
        Private myWellUse As String
        ''' <summary>
        ''' Free text compared exactly in Equals, starting empty.
        ''' </summary>
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Edit state read by IsEntry, IsEdited and IsError; a new object starts as NotRegistered.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Private myReferLicence As CReferLicence
        ''' <summary>
        ''' Starts as "Public" and is forced back to "Public" whenever GetPackageDataRecord runs.
        ''' </summary>
        Private myAddressKind As String
        ''' <summary>
        ''' Not serialized and not part of Equals; it starts empty and is cleared by SetDefault.
        ''' </summary>
        Private myOldAbbrNo As String
        Private myIsWriteFailDuringJobExecution As Boolean

        ''' <summary>
        ''' Header column names shared by all instances, filled once by the shared constructor;
        ''' position N names the value GetPackageDataRecord writes at position N.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Display width of an entry number, the same 4 that DispAbbrNo pads to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        'Define AbbrLanguage Const
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"


#Region "Properties"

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

        ''' <summary>
        ''' "True"/"False"のいずれかです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' 通信設定可能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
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

        ''' <summary>
        ''' Setting this changes what IsEntry, IsEdited, IsError and IsExist report.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' Gives every string a non-null value and creates fresh nested configuration objects, so
        ''' Equals, GetKeyString and the package methods can dereference them. Assigning False to
        ''' the string field stores "False".
        ''' </summary>
        Public Sub New()
            Me.myAbbrNo = ""
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = ""
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            Me.mySendConfiguration = New CSendConfiguration
            Me.myFaxConfiguration = New CFaxConfiguration
            Me.myEditFlag = EEditFlag.NotRegistered
            Me.myReferLicence = New CReferLicence
            Me.myAddressKind = "Public"
            Me.myOldAbbrNo = ""
            Me.myIsWriteFailDuringJobExecution = False
        End Sub

        ''' <summary>
        ''' Nested send, fax and referral settings are cloned through their own Copy methods, so the
        ''' clone does not share them with this object. Properties not listed here, such as
        ''' OldAbbrNo and the two link flags, keep the constructor's defaults in the copy.
        ''' </summary>
        Public Function Copy() As CAbbr
            Return New CAbbr With _
            {.AbbrNo = AbbrNo, _
                .EditFlag = EditFlag, _
                .Name = Name, _
                .Furigana = Furigana, _
                .Language = Language, _
                .SearchKey = SearchKey, _
                .WellUse = WellUse, _
                .EnableCommunicationSetting = EnableCommunicationSetting, _
                .SendConfiguration = SendConfiguration.Copy(), _
                .FaxConfiguration = FaxConfiguration.Copy(), _
                .ReferLicence = ReferLicence.Copy(), _
                .AddressKind = AddressKind, _
                .IsWriteFailDuringJobExecution = IsWriteFailDuringJobExecution}
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it is only chosen when the argument is
        ''' typed as CAbbr. WellUse is compared case-insensitively ("True" equals "TRUE"); all other
        ''' strings are compared exactly. objInfo and every compared string must be non-null, or the
        ''' first dereference throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            With objInfo
                If Not AbbrNo.Equals(.AbbrNo) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Furigana.Equals(.Furigana) Then Return False
                If Not Language.Equals(.Language) Then Return False
                If Not SearchKey.Equals(.SearchKey) Then Return False
                If Not WellUse.ToUpper.Equals(.WellUse.ToUpper) Then Return False
                If Not EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                If Not AddressKind.Equals(.AddressKind) Then Return False
                If Not IsWriteFailDuringJobExecution.Equals(.IsWriteFailDuringJobExecution) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Joins Name, SearchKey, WellUse and the address info's own key string with CRLF. For
        ''' example, name "A", key "a" and WellUse "True" give "A", CRLF, "a", CRLF, "True", CRLF,
        ''' then the address key text.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim outputString As New StringBuilder

            outputString.Append(Name)
            outputString.Append(vbCrLf)
            outputString.Append(SearchKey)
            outputString.Append(vbCrLf)
            outputString.Append(WellUse)
            outputString.Append(vbCrLf)
            outputString.Append(SendConfiguration.AddressInfo.GetKeyString())

            Return outputString.ToString()
        End Function

        ''' <summary>
        ''' Runs once before the class's shared members are first used. The order of Adds is the
        ''' export column order: 62 names, matching datafields(0) to datafields(61) in
        ''' GetPackageDataRecord. Adding or moving a column means changing both lists at the same
        ''' position.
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

            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")

            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")

            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")

        End Sub

        ''' <summary>
        ''' Writes each name followed by a tab except the last, so 62 names give 61 tabs. With
        ''' isVLAN a leading "NetworkType" column is added, matching the "NW2" prefix the record
        ''' writes for the same flag.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            Dim outputString As New StringBuilder
            If isVLAN = True Then
                outputString.Append("NetworkType" + vbTab)
            End If
            For index As Integer = 0 To m_PackageDataName.Count - 2
                outputString.Append(m_PackageDataName(index) + vbTab)
            Next
            outputString.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return outputString.ToString()
        End Function

        ''' <summary>
        ''' Column layout matching GetSmimePackageDataRecord for the same isVLAN value.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            If isVLAN = True Then
                Return "NetworkType" + vbTab + "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
            Else
                Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
            End If
        End Function

        ''' <summary>
        ''' Column layout matching GetPhotoPackageDataRecord; this header has no VLAN variant.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            Return "AddressType" + vbTab + "AddressKind" + vbTab + "AddressNo" + vbTab + "PhotoSize" + vbTab + "PhotoData"
        End Function

        ''' <summary>
        ''' Certificate size is the hex string length divided by 2, so "0A1B" gives 2. CInt rounds
        ''' halves to even, so an odd length 7 gives 4. A null certificate gives size 0, but the
        ''' null string is still passed to the MIME conversion.
        ''' </summary>
        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim certsize As Integer = 0
            Dim certData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                certsize = CInt(certData.Length / 2)
            End If
            ' With isVLAN the row starts with "NW2", matching the "NetworkType" column of
            ' GetSmimePackageHeader(True).
            If isVLAN = True Then
                Return "NW2" + vbTab + "Abbr" + vbTab + Me.AbbrNo + vbTab + CStr(certsize) + vbTab + _
                        CDataUtility.ConvertHexDataToMimeData(certData)
            Else
                Return "Abbr" + vbTab + Me.AbbrNo + vbTab + CStr(certsize) + vbTab + _
                       CDataUtility.ConvertHexDataToMimeData(certData)
            End If
        End Function

        ''' <summary>
        ''' Same size rule as the S/MIME record: hex length / 2, or 0 when there is no photo. The
        ''' AddressKind column is always the literal "Public", whatever AddressKind holds.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim photosize As Integer = 0
            Dim photoData As String = Me.SendConfiguration.AddressInfo.PhotoData
            If Not SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                photosize = CInt(photoData.Length / 2)
            End If
            Return "Abbr" + vbTab + "Public" + vbTab + Me.AbbrNo + vbTab + CStr(photosize) + vbTab + _
                   CDataUtility.ConvertHexDataToMimeData(photoData)
        End Function

        ''' <summary>
        ''' Each array slot holds a dotted property path that CDataUtility.GetValueByPath resolves
        ''' against this object, so slot N must describe the same value that header column N names.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim outputString As New StringBuilder
            Dim datafields(61) As String

            datafields(0) = "AbbrNo"
            datafields(1) = "Name"
            datafields(2) = "SearchKey"
            datafields(3) = "WellUse"

            datafields(4) = "SendConfiguration.AddressInfo.SendMode"
            datafields(5) = "ReferLicence.UseReferLicence"
            datafields(6) = "ReferLicence.ReferPossibleLevel"
            datafields(7) = "ReferLicence.ReferGroupNo"

            datafields(8) = "SendConfiguration.AddressInfo.EmailMode.ToInfo"

            datafields(9) = "SendConfiguration.AddressInfo.FtpServerMode.User"
            datafields(10) = "SendConfiguration.AddressInfo.FtpServerMode.Password"
            datafields(11) = "SendConfiguration.AddressInfo.FtpServerMode.Folder"
            datafields(12) = "SendConfiguration.AddressInfo.FtpServerMode.Address"
            datafields(13) = "SendConfiguration.AddressInfo.FtpServerMode.PortNo"
            datafields(14) = "SendConfiguration.AddressInfo.FtpServerMode.Proxy"
            datafields(15) = "SendConfiguration.AddressInfo.FtpServerMode.Anonymous"
            datafields(16) = "SendConfiguration.AddressInfo.FtpServerMode.Passive"

            datafields(17) = "SendConfiguration.AddressInfo.SmbMode.Host"
            datafields(18) = "SendConfiguration.AddressInfo.SmbMode.User"
            datafields(19) = "SendConfiguration.AddressInfo.SmbMode.Password"
            datafields(20) = "SendConfiguration.AddressInfo.SmbMode.Folder"

            datafields(21) = "SendConfiguration.AddressInfo.BoxMode.Name"
            datafields(22) = "SendConfiguration.AddressInfo.BoxMode.BoxID"

            datafields(23) = "SendConfiguration.AddressInfo.FaxMode.PhoneNumber"
            datafields(24) = "SendConfiguration.AddressInfo.IfaxMode.ToInfo"
            datafields(25) = "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber"

            datafields(26) = "SendConfiguration.AddressInfo.IPAddressFaxMode.Host"
            datafields(27) = "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo"

            datafields(28) = "SendConfiguration.AddressInfo.SmimeData"

            datafields(29) = "FaxConfiguration.FaxCommonMode.FaxCapability"
            datafields(30) = "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo"
            datafields(31) = "FaxConfiguration.FaxCommonMode.CommLine.CommLine"
            datafields(32) = "FaxConfiguration.FaxCommonMode.Overseas"
            datafields(33) = "FaxConfiguration.FaxCommonMode.Ecm"
            datafields(34) = "FaxConfiguration.FaxCommonMode.V34Modem"
            datafields(35) = "FaxConfiguration.FaxCommonMode.Check"
            datafields(36) = "FaxConfiguration.NetworkFaxMode.Model"
            datafields(37) = "FaxConfiguration.IfaxMode.Capability.IfaxCapability"
            datafields(38) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100"
            datafields(39) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200"
            datafields(40) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400"
            datafields(41) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600"

            datafields(42) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1"
            datafields(43) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2"
            datafields(44) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3"

            datafields(45) = "FaxConfiguration.IfaxMode.Capability.Compression.Mh"
            datafields(46) = "FaxConfiguration.IfaxMode.Capability.Compression.Mr"
            datafields(47) = "FaxConfiguration.IfaxMode.Capability.Compression.Mmr"

            datafields(48) = "SendConfiguration.AddressInfo.WebDavMode.User"
            datafields(49) = "SendConfiguration.AddressInfo.WebDavMode.Password"
            datafields(50) = "SendConfiguration.AddressInfo.WebDavMode.Folder"
            datafields(51) = "SendConfiguration.AddressInfo.WebDavMode.Address"
            datafields(52) = "SendConfiguration.AddressInfo.WebDavMode.PortNo"
            datafields(53) = "SendConfiguration.AddressInfo.WebDavMode.Proxy"
            datafields(54) = "SendConfiguration.AddressInfo.WebDavMode.Ssl"

            datafields(55) = "AddressKind"
            datafields(56) = "SendConfiguration.AddressInfo.ImageType"
            datafields(57) = "SendConfiguration.AddressInfo.IconID"

            datafields(58) = "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor"
            datafields(59) = "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray"

            datafields(60) = "Furigana"
            datafields(61) = "Language"

            ' Sets the object's own AddressKind, so calling this method changes its state and
            ' affects later Equals and Copy results.
            AddressKind = "Public"
            If isVLAN = True Then
                outputString.Append("NW2" + vbTab)
            End If
            'Execute
            Dim tempdata As String
            ' A tab is written after every value except the last, giving 61 separators for 62
            ' fields, the same count as the header.
            For index As Integer = 0 To datafields.Length - 1
                tempdata = datafields(index)
                outputString.Append(CDataUtility.GetValueByPath(Me, tempdata))
                If index <> datafields.Length - 1 Then
                    outputString.Append(vbTab)
                End If
            Next

            Return outputString.ToString()
        End Function

        ''' <summary>
        ''' With _DoInit True the entry number and edit flag are reset as well. With False they are
        ''' kept, so only the content is cleared. Nested settings are reset in place, so existing
        ''' references to them see the reset values.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                Me.myAbbrNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If

            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            ' Assigning the Boolean stores the string "False".
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"
            OldAbbrNo = ""
            Me.myIsWriteFailDuringJobExecution = False
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Pads numeric numbers to four digits: "12" gives "0012", and "12345" stays as it
                ' is. An empty or non-numeric number gives "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Null or empty counts as False. Other text goes through CBool, so "True"/"False"
                ' parse, and text CBool cannot convert throws. The setter stores "True" or
                ' "False".
                If myWellUse Is Nothing OrElse myWellUse.Equals("") Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal value As Boolean)
                myWellUse = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteFailDuringJobExecution() As Boolean
            Get
                Return myIsWriteFailDuringJobExecution
            End Get
            Set(ByVal value As Boolean)
                myIsWriteFailDuringJobExecution = value
            End Set
        End Property

        ''' <summary>
        ''' 该当アドレス帳はEntry状態かどうかの確認
        ''' </summary>
        ''' <returns>Entry状態かどうか</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Any flag not listed, including NotRegistered and Deleted, returns False.
            Select Case EditFlag
                ' Modified and Appended count as both Entry and Edited, so these states overlap with
                ' IsEdited. (The states SdkLib V7.1 and plug-in 035 set: NotRegistered is an empty
                ' number, Registered an entry as loaded.)
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Edit状態かどうかの確認 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited but not as an entry, so a deleted record reports IsEdited
            ' True and IsExist False.
            Select Case EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Error状態かどうかの確認
        ''' </summary>
        ''' <returns>Error状態かどうか</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags qualify; none of them overlap with IsEntry or IsEdited.
            Select Case EditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在しているかどうか(Entry状態とError状態で判定)
        ''' </summary>
        ''' <returns>存在している(True)、存在していない(False)</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True for Registered, Modified, Appended, OnError and OnErrorDuplicate. Or evaluates
            ' both calls, which is harmless here because both only read EditFlag.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' 全般系の送信モードのタイプがBoxかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' Three send-mode strings count as Box: "Box", "BoxFiery" and "BoxBody".
            Select Case WhatIsMySendMode()
                Case SendModeType.Box, SendModeType.BoxFiery, SendModeType.BoxBody
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' はたして、私はだぁれでしょう？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType
            ' Maps the stored send-mode text to the enum by exact literal match. An empty string,
            ' and also Nothing under VB string comparison, gives NotRegistered. Text with no
            ' matching case falls out of the Select and returns the enum's default value.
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
            End Select
        End Function

        ''' <summary>
        ''' はたして、私達はだぁれでしょう？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only "Scan" and "Fax" map to specific groups; any other text, including empty, gives
            ' DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' 	ファクス機能制限の送信可能グループは"Scan"かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Equivalent to comparing WhatIsMySendGroup with Scan; unmatched group text is
            ' DoNotCare, so it returns False.
            If Me.WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 	ファクス機能制限の送信可能グループは"FAX"かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only when the stored group text is exactly "Fax".
            If Me.WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 個人はだぁれですか？ in FAX
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Only "Monochrome" and "Color" are mapped; any other model text returns the enum's
            ' default value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

#End Region

#Region "Add Properties"

        ''' <summary>
        ''' アドレス帳種別
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' Runtime-only flag: not serialized, not copied by Copy and not compared by Equals.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
            Get
                Return m_IsLinkedToTsi
            End Get
        End Property
        Private m_IsLinkedToTsi As Boolean

        ''' <summary>
        ''' Runtime-only like IsLinkedToTsi: excluded from XML, Copy and Equals.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
            Get
                Return m_IsLinkedToForward
            End Get
        End Property
        Private m_IsLinkedToForward As Boolean


#End Region

    End Class
End Namespace
