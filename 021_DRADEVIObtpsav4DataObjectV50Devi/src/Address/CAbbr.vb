' Models one address-book entry (an abbreviated-dial record) and converts it to and from the
' tab-separated text used for package files. The entry is mostly string-backed: a number, a name,
' a search key and a "True"/"False" well-use flag, plus nested send, fax and refer-licence objects
' that Copy, Equals and SetDefault handle through their own methods. A shared list of column
' names, filled once by the shared constructor, gives the header that GetPackageDataRecord's
' property paths must follow position for position. EditFlag drives the IsEntry, IsEdited, IsError
' and IsExist checks. The send-mode, send-group and target-model strings are mapped to enums by
' the WhatIsMy functions.
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' XmlSerializer writes this class under the element type name Abbr. Public read/write
    ''' properties are serialized, while the XmlIgnore members (OldAbbrNo, DispAbbrNo, IsWellUse and
    ''' the two link flags) exist only at run time and are lost on a save and load round trip.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Abbr")> _
    Public Class CAbbr
        '10.0ato.patch1 -s
        Private myAbbrNo As String
        '10.0ato.patch1 -e

        Private myName As String
        Private myFurigana As String                    ' Furigana
        Private myLanguage As String                    ' Language
        Private mySearchKey As String
        ''' <summary>
        ''' Holds the well-use flag as text, normally "True" or "False", because the constructor and
        ''' IsWellUse store a Boolean here through implicit string conversion.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' Nested settings whose AddressInfo supplies the send mode, certificate data, photo data
        ''' and most package columns; it must not be Nothing for those members to work.
        ''' </summary>
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ' 2006/05/12 *** END ***

        '10.0ato.patch1-s
        Private myEditFlag As EEditFlag
        '10.0ato.patch-e
        Private myReferLicence As CReferLicence
        ' 2006/05/12 *** START ***
        Private myAddressKind As String
        '10.0ato.patch1 -s
        Private myOldAbbrNo As String
        '10.0ato.patch1 -e


        Shared m_PackageDataName As StringCollection

        Public Const LENGTH_NUMBER As Integer = 4
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' The value the constructor and SetDefault put into Language.
        ''' </summary>
        Public Const Language_Other As String = "Other"
        ''' <summary>
        ''' Entry number kept as text, so it may hold non-numeric input; DispAbbrNo pads it for
        ''' display, and Equals and the package records use it as stored.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                '10.0ato.patch1 -s
                Return myAbbrNo
                '10.0ato.patch1 -e
            End Get
            Set(ByVal Value As String)
                '10.0ato.patch1 -s
                myAbbrNo = Value
                '10.0ato.patch1 -e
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

        ''' <summary>
        ''' Gives every string member a non-Nothing value and creates each nested object, because
        ''' Equals and GetKeyString call instance methods on them and GetPackageDataRecord walks
        ''' paths through the nested objects.
        ''' </summary>
        Public Sub New()

            '10.0ato.patch1 -s
            myAbbrNo = ""
            '10.0ato.patch1 -e

            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' Assigning the Boolean False to this String field stores the text "False", the same
            ' form the IsWellUse setter writes.
            myWellUse = False
            myEnableCommunicationSetting = ""
            mySendConfiguration = New CSendConfiguration()
            myFaxConfiguration = New CFaxConfiguration()
            ' NotRegistered makes IsEntry, IsEdited, IsError and IsExist all return False until
            ' the flag is changed.
            myEditFlag = EEditFlag.NotRegistered
            myReferLicence = New CReferLicence()
            myAddressKind = "Public"
            '10.0ato.patch1 -s
            myOldAbbrNo = ""
            '10.0ato.patch1 -e
        End Sub

        '■概要
        'オブジェクトコピー
        '■説明
        Public Function Copy() As CAbbr
            ' Starts from a freshly constructed instance and then overwrites the copied members,
            ' so any member not assigned below keeps its constructor value.
            Dim cls As New CAbbr

            With cls
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' The nested objects are copied through their own Copy methods, so editing the
                ' copy's settings does not change this instance; strings are immutable and are
                ' assigned directly.
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                ' OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not transferred, so the copy
                ' holds "" and False for them.
                .AddressKind = AddressKind
            End With

            Return cls

        End Function

        '■概要
        '比較メソッド
        '■引数
        'objInfo:比較クラス
        '■戻り値
        'True：一致
        'False：不一致
        '■説明
        '引数で指定する情報と値が一致するか判定する
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            ' Compares member by member and returns False at the first difference. EditFlag,
            ' OldAbbrNo and the two link flags take no part in the comparison. objInfo, and every
            ' compared member on this side, must be non-Nothing, or the instance Equals calls
            ' raise NullReferenceException.
            With objInfo
                If Not AbbrNo.Equals(.AbbrNo) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Furigana.Equals(.Furigana) Then Return False
                If Not Language.Equals(.Language) Then Return False
                If Not SearchKey.Equals(.SearchKey) Then Return False
                ' Well-use is compared without regard to case, so "true" on one side matches
                ' "True" on the other.
                If Not WellUse.ToUpper.Equals(.WellUse.ToUpper) Then Return False
                If Not EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                ' Delegates to the nested types' own Equals methods, so their rules decide whether
                ' the settings match.
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                If Not AddressKind.Equals(.AddressKind) Then Return False
            End With

            Return True

        End Function
        'GetKeyString is Copyed from v3.0 CAbbr.vb
        Public Function GetKeyString() As String
            ' Builds a lookup key of Name, SearchKey and WellUse, each followed by vbNewLine (CR
            ' LF), then the address info's key. For example, Name "Sales", SearchKey "S" and
            ' WellUse "False" give "Sales", CR LF, "S", CR LF, "False", CR LF, followed by the
            ' address key.
            Dim strWork As New StringBuilder

            strWork.Append(Name)
            strWork.Append(vbNewLine)
            strWork.Append(SearchKey)
            strWork.Append(vbNewLine)
            strWork.Append(WellUse)
            strWork.Append(vbNewLine)
            strWork.Append(SendConfiguration.AddressInfo.GetKeyString)
            Return strWork.ToString
        End Function

        ''' <summary>
        ''' Runs once, before the class is first used, and fills the 62 column names in the order
        ''' that GetPackageDataRecord emits values. Entry n here must describe path n of
        ''' propertyNameArray, so any column has to be added, moved or removed at the same position
        ''' in both lists.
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
            m_PackageDataName.Add("ReferGroupNo") ' group Add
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
            m_PackageDataName.Add("WebDavUser") '[2009/01/22]Add for WebDav
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            ' AddressKind, ImageType and IconID sit between the WebDav columns and the JPEG
            ' compression columns, matching the order of the paths in GetPackageDataRecord.
            m_PackageDataName.Add("AddressKind") '20090907 add start
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID") '20090907 add end
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")

        End Sub

        ''' <summary>
        ''' Joins the shared column names with a tab between each pair and no tab after the last, so
        ''' the 62 names give 61 tabs.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim strWork As New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                strWork.Append(m_PackageDataName(i) & vbTab)
            Next
            ' The last name is appended outside the loop to avoid a trailing tab, which requires
            ' the shared list to hold at least one name.
            strWork.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return strWork.ToString

        End Function

        ''' <summary>
        ''' Four fixed columns that line up with the fields GetSmimePackageDataRecord emits.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
        End Function
        ''' <summary>
        ''' Five fixed columns that line up with GetPhotoPackageDataRecord, which has one more
        ''' column (AddressKind) than the S/MIME layout.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            Return "AddressType" + vbTab + "AddressKind" + vbTab + "AddressNo" + vbTab + "PhotoSize" + vbTab + "PhotoData"
        End Function

        Public Function GetSmimePackageDataRecord() As String

            Dim length As Integer = 0
            ' The certificate is held as a hex string, two characters per byte.
            Dim strCertificationData As String = SendConfiguration.AddressInfo.CertificationData
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Halving the hex length gives the byte count, for example 6 characters give 3.
                ' The division yields a Double, and Convert.ToInt32 rounds halves to even, so an
                ' odd length of 5 gives 2 and 7 gives 4. Without certificate data the length stays
                ' 0.
                length = Convert.ToInt32(strCertificationData.Length / 2)
            End If
            ' Emits the literal type "Abbr", the entry number, the byte count and the certificate
            ' converted by CDataUtility, separated by tabs.
            Return "Abbr" & vbTab & AbbrNo & vbTab & length & vbTab & CDataUtility.ConvertHexDataToMimeData(strCertificationData)

        End Function
        Public Function GetPhotoPackageDataRecord() As String

            Dim length As Integer = 0
            Dim strPhotoData As String = SendConfiguration.AddressInfo.PhotoData
            If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                length = Convert.ToInt32(strPhotoData.Length / 2)
            End If
            ' The AddressKind column is always the literal "Public" here, whatever the AddressKind
            ' property holds; the byte count follows the same rules as the S/MIME record.
            Return "Abbr" & vbTab & "Public" & vbTab & AbbrNo & vbTab & length & vbTab & CDataUtility.ConvertHexDataToMimeData(strPhotoData)
        End Function
        ''' <summary>
        ''' Builds one data row whose columns follow the shared header. Before reading any value it
        ''' sets AddressKind to "Public", so calling it changes the object and the AddressKind
        ''' column is always Public.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim strPropertyInfo As String
            Dim propertyNameArray() As String
            Dim i As Integer

            Dim strWork As New StringBuilder
            ' 2008/02/05 *** START ***
            propertyNameArray = New String() {"AbbrNo", "Name", "SearchKey", _
                                                "WellUse", "SendConfiguration.AddressInfo.SendMode", _
                                                "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
                                                "SendConfiguration.AddressInfo.EmailMode.ToInfo", "SendConfiguration.AddressInfo.FtpServerMode.User", _
                                                "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                                                "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                                                "SendConfiguration.AddressInfo.FtpServerMode.Proxy", "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                                                "SendConfiguration.AddressInfo.FtpServerMode.Passive", "SendConfiguration.AddressInfo.SmbMode.Host", _
                                                "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", _
                                                "SendConfiguration.AddressInfo.SmbMode.Folder", "SendConfiguration.AddressInfo.BoxMode.Name", _
                                                "SendConfiguration.AddressInfo.BoxMode.BoxID", "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                                                "SendConfiguration.AddressInfo.IfaxMode.ToInfo", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                                                "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                                                "SendConfiguration.AddressInfo.SmimeData", "FaxConfiguration.FaxCommonMode.FaxCapability", _
                                                "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                                                "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", _
                                                "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", _
                                                "FaxConfiguration.NetworkFaxMode.Model", "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                                                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                                                "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                                                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                                                "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                                                "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                                                "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", _
                                                "SendConfiguration.AddressInfo.WebDavMode.Folder", "SendConfiguration.AddressInfo.WebDavMode.Address", _
                                                "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                                                "SendConfiguration.AddressInfo.WebDavMode.Ssl", "AddressKind", _
                                                "SendConfiguration.AddressInfo.ImageType", "SendConfiguration.AddressInfo.IconID", "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", "Furigana", "Language"}
            ' 2008/02/05 *** END ***
            AddressKind = "Public"

            ' Walks the property paths in order; path i supplies column i of the header.
            For i = 0 To propertyNameArray.Length - 1
                strPropertyInfo = propertyNameArray(i)

                ' CDataUtility.GetValueByPath resolves the dotted path against this instance, so
                ' "FaxConfiguration.NetworkFaxMode.Model" reads the Model value of the nested fax
                ' settings.
                strWork.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, strPropertyInfo))

                ' Adds a tab after every value except the last, matching GetPackageHeader's
                ' layout.
                If i <> (propertyNameArray.Length - 1) Then
                    strWork.Append(vbTab)
                End If
            Next

            Return strWork.ToString

        End Function
        ' 2007/01/25 *** START ***
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True the number and EditFlag are also cleared, making the entry
            ' unregistered. With False the entry keeps its identity and edit state while its
            ' contents are reset.
            If _DoInit Then
                '10.0ato.patch1-s
                myAbbrNo = ""
                '10.0ato.patch1-e
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            myWellUse = False
            myEnableCommunicationSetting = ""

            ' Resets the existing nested objects in place rather than replacing them, so any other
            ' holder of these same objects sees the reset as well.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            '10.0ato.patch1 -s
            OldAbbrNo = ""
            '10.0ato.patch1 -e
        End Sub
        ' 2007/01/25 *** END ***
        ' 2006/05/12 *** START ***
        '10.0ato.patch1 -s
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
                ' IsNumeric on the number text decides the form. "12" shows as "0012", "12345" is
                ' longer than four characters and stays unchanged, and empty or non-numeric text
                ' shows as "".
                If IsNumeric(myAbbrNo) Then
                    Return (myAbbrNo).PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property


        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing or an empty string counts as not well used.
                If myWellUse Is Nothing = True OrElse Me.myWellUse.Equals("") = True Then
                    Return False
                Else
                    ' Converts the stored text to Boolean. "True" and "False" convert in any case,
                    ' and numeric text such as "0" converts as a number; other text raises
                    ' InvalidCastException.
                    Return CType(myWellUse, Boolean)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which is the same form the constructor writes and
                ' Equals compares without regard to case.
                myWellUse = CType(Value, String)
            End Set
        End Property
        '10.0ato.patch1 -e
        Public Function IsEntry() As Boolean
            ' An entry counts as present when it is registered, modified or appended.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified _
                   , EEditFlag.Appended _
                   , EEditFlag.Registered
                    Return True

                ' Deleted has an empty branch, so it drops through to the False result like every
                ' unlisted flag.
                Case EEditFlag.Deleted
                Case Else
            End Select

            Return False

        End Function
        Public Function IsEdited() As Boolean
            ' Registered is left out, so an entry loaded unchanged is not treated as edited, while
            ' Deleted counts as an edit.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified _
                   , EEditFlag.Appended _
                   , EEditFlag.Deleted
                    Return True

                Case Else
            End Select

            Return False

        End Function
        Public Function IsError() As Boolean
            ' Only the two error flags count as errors.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError _
                   , EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
            End Select

            Return False
        End Function
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for registered, modified, appended and
            ' error entries, and False for Deleted and NotRegistered.
            Return Me.IsEntry Or Me.IsError
        End Function
        Public Function IsSendModeTypeBox() As Boolean
            ' Only the three box modes return True.
            Select Case Me.WhatIsMySendMode
                Case SendModeType.Box _
                   , SendModeType.BoxBody _
                   , SendModeType.BoxFiery
                    Return True

                ' Each non-box mode listed here has an empty branch, and Abbr or any other value
                ' reaches Case Else; both paths end in False.
                Case SendModeType.Email _
                   , SendModeType.Ftp _
                   , SendModeType.Smb _
                   , SendModeType.Fax _
                   , SendModeType.Ifax _
                   , SendModeType.GroupAbbr _
                   , SendModeType.UniversalSend _
                   , SendModeType.None _
                   , SendModeType.NotRegistered _
                   , SendModeType.SipFax _
                   , SendModeType.IPAddressFax _
                   , SendModeType.WebDav '[2009/01/22]Add for WebDav
                Case Else
            End Select

            Return False

        End Function
        ''' <summary>
        ''' Maps the send-mode text by exact, case-sensitive match. Text that matches no case
        ''' reaches the end without Return, so the function yields SendModeType's default zero
        ''' value.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            ' 2006/06/30 *** START ***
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
                    ' 2006/06/19 *** START ***
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                    ' 2006/06/19 *** END ***
                Case "None"
                    Return SendModeType.None
                ' An empty mode means the entry has no send mode set and maps to NotRegistered,
                ' which is separate from the explicit text "None".
                Case ""
                    Return SendModeType.NotRegistered
                Case "BoxBody"
                    Return SendModeType.BoxBody                             '3.5_BoxBody add
                Case "BoxFiery"
                    Return SendModeType.BoxFiery                            '3.5_BoxBody add
                Case "SipFax"
                    Return SendModeType.SipFax 'Add Sip-Fax Mode
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
            ' 2006/06/30 *** END ***
        End Function
        ''' <summary>
        ''' "Scan" and "Fax" are matched exactly; any other text, including empty, maps to
        ''' DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' SendGroup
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
        ''' True only when the send group maps to Scan.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' True only when the send group maps to Fax.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Maps the network-fax model text. Any other text falls off the end, so the function
        ''' returns TargetModelType's default zero value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function
        ' 2006/05/12 *** END ***
        ' 2006/05/13 *** START ***
        Public Property AddressKind() As String
            Get
                ' The constructor and SetDefault start this as "Public", and GetPackageDataRecord
                ' resets it to "Public" before export.
                Return myAddressKind
            End Get

            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        ' 2006/05/13 *** END ***

#Region "PROPERTY"
        ''' <summary>
        ''' Run-time flag only: it is not serialized, and Copy, Equals and SetDefault leave it out,
        ''' so a copied or reset entry keeps False or its current value.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        '
        '■概要：転送設定と関連付けられているかどうかのフラグ（Aeroで仕訳したもの)
        <XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' Same handling as IsLinkedToTsi: not serialized, not copied, not compared and not reset
        ''' by SetDefault.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean
        '
        '■概要：転送設定と関連付けられているかどうかのフラグ（Aeroで仕訳したもの)
        <XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region


    End Class
End Namespace
