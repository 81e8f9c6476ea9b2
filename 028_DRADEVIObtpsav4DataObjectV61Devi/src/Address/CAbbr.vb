' Holds one address-book entry (number, name, reading, language, search key, frequent-use flag,
' send and fax settings, view licence and address kind) as an XML-serialisable object, and turns
' it into the tab-separated package text format. Its state lives in private fields that the
' constructor and SetDefault initialise. Copy and Equals walk the same fields and hand the nested
' send, fax and licence objects to their own Copy and Equals. GetPackageHeader and
' GetPackageDataRecord produce a header line and a data line with 62 matching columns each, while
' the S/MIME and photo header/record pairs carry certificate or photo bytes converted from hex.
' The remaining helpers turn the stored edit flag, send-mode, send-group and network-fax model
' strings into enum values or yes/no answers.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine
Imports System.Text

Namespace Address

    ''' <summary>
    ''' 短縮データクラス
    ''' </summary>
    <Xml.Serialization.XmlType("Abbr")> _
    Public Class CAbbr
#Region "Member"
        ''' <summary>
        ''' Kept as text rather than a number, so any string is accepted here; only DispAbbrNo
        ''' treats it as numeric, and only when IsNumeric agrees.
        ''' </summary>
        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Stored as a string, not a Boolean: the constructor and SetDefault assign the Boolean
        ''' False, which VB stores as the text "False", and IsWellUse parses the text back with
        ''' CBool.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist; Equals does not compare it, so two
        ''' entries that differ only in edit state compare equal.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Private myReferLicence As CReferLicence
        ''' <summary>
        ''' Set to "Public" by the constructor and SetDefault, and overwritten with "Public" by
        ''' GetPackageDataRecord before output; Copy and Equals both include it.
        ''' </summary>
        Private myAddressKind As String
        ''' <summary>
        ''' Exposed only through a property marked XmlIgnore; Copy, Equals and GetKeyString never
        ''' read it, and SetDefault clears it to "".
        ''' </summary>
        Private myOldAbbrNo As String
        ''' <summary>
        ''' Target width for DispAbbrNo: a numeric number such as "7" is shown as "0007".
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4


        ''------------------------------------------------------------------------------
        ''[en]The constant value of "language[manner temp]"
        ''Bug759 Implement a function which corresponds to a specific  language and name register and editing in Japanese
        ''------------------------------------------------------------------------------
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Default language assigned by the constructor and SetDefault; Language_Zh_Cn is the only
        ''' other value defined here.
        ''' </summary>
        Public Const Language_Other As String = "Other"


        ''------------------------------------------------------------------------------
        ''[en]The flag which indicated the existence[manner temp]of linked relations
        ''Bug730 Addressbook restrictions
        ''------------------------------------------------------------------------------
        Private m_IsLinkedToTsi As Boolean
        ''' <summary>
        ''' Runtime-only link flags: their properties are XmlIgnore, and Copy, Equals and SetDefault
        ''' never touch them, so a copy starts with both False.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean

#End Region

#Region "Property"
        ''' <summary>
        ''' 短縮番号 
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' 名称(36文字)
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' フリガナ(36文字)
        ''' </summary>
        '''[en]It is characterized by "Furigana" at 36 characters.
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        ''' <summary>
        ''' 言語
        ''' </summary>
        '''[en]It is characterized by "Language".
        ''Bug759 Implement a function which corresponds to a specific  language and name register and editing in Japanese

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' 検索キー(36文字)
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' よく利用する機能
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' 授受情報使用有無
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 送信情報
        ''' </summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                ' Copy, Equals, GetKeyString and every package record builder dereference this
                ' object and its AddressInfo, so it must stay non-Nothing.
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                ' Accepts Nothing without checking; after that, the methods that dereference
                ' SendConfiguration raise NullReferenceException.
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' ファクス授受情報
        ''' </summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 閲覧使用許諾
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string field starts non-Nothing and the three nested objects are created here,
            ' so Equals, Copy and GetKeyString can dereference them on a freshly built instance.
            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' The Boolean False is converted implicitly and stored as the string "False";
            ' IsWellUse later reads it back as False.
            myWellUse = False
            myEnableCommunicationSetting = ""
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            ' A new entry counts as not registered, so IsEntry, IsEdited, IsError and IsExist all
            ' return False until the flag changes.
            myEditFlag = EEditFlag.NotRegistered
            myReferLicence = New CReferLicence
            myAddressKind = "Public"
            myOldAbbrNo = ""
        End Sub

#End Region

#Region "ObjectInterface"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CAbbr
            ' The new instance starts from constructor defaults, so fields not assigned below
            ' (OldAbbrNo, IsLinkedToTsi, IsLinkedToForward) hold "" and False in the result.
            Dim ret As New CAbbr

            With ret
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' The nested objects are taken from their own Copy methods instead of sharing this
                ' instance's references.
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
            End With

            Return ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Overloads Object.Equals with a CAbbr parameter rather than overriding it. Fields are
            ' checked in order and the first mismatch returns False. A Nothing argument, or a
            ' Nothing string field on either side, raises NullReferenceException. String
            ' comparisons are ordinal and case-sensitive, except for WellUse.
            With objInfo
                If (Me.AbbrNo.Equals(.AbbrNo) = False) Then
                    Return False
                End If
                If (Me.Name.Equals(.Name) = False) Then
                    Return False
                End If
                If (Me.Furigana.Equals(.Furigana) = False) Then
                    Return False
                End If
                If (Me.Language.Equals(.Language) = False) Then
                    Return False
                End If
                If (Me.SearchKey.Equals(.SearchKey) = False) Then
                    Return False
                End If
                ' Both sides are upper-cased first, so "True" and "TRUE" count as equal; this is
                ' the only case-insensitive check.
                If (Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) = False) Then
                    Return False
                End If
                If (Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False) Then
                    Return False
                End If
                ' The nested send, fax and licence objects are compared by their own Equals
                ' methods.
                If (Me.SendConfiguration.Equals(.SendConfiguration) = False) Then
                    Return False
                End If
                If (Me.FaxConfiguration.Equals(.FaxConfiguration) = False) Then
                    Return False
                End If
                If (Me.ReferLicence.Equals(.ReferLicence) = False) Then
                    Return False
                End If
                If (Me.AddressKind.Equals(.AddressKind) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Public-Method"
        ''' <summary>
        ''' キー比較に使う文字列を返す(キーは「名前」と「検索キー」と「よく利用する機能」と「E-Mailアドレス名」の組み合わせ)
        ''' </summary>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey, WellUse and the address-info key with CRLF. For example,
            ' "Sales", "s" and "False" give "Sales\r\ns\r\nFalse\r\n" followed by the address key.
            ' The separator keeps "ab"+"c" apart from "a"+"bc" unless a field itself contains
            ' CRLF. Unlike Equals, WellUse is used here exactly as stored.
            Dim ret As New StringBuilder
            ret.Append(Me.Name)
            ret.Append(ControlChars.CrLf)
            ret.Append(Me.SearchKey)
            ret.Append(ControlChars.CrLf)
            ret.Append(Me.WellUse)
            ret.Append(ControlChars.CrLf)
            ret.Append(Me.SendConfiguration.AddressInfo.GetKeyString)

            Return ret.ToString
        End Function

#End Region

#Region "Public-Static-Method"
        ' パッケージヘッダー用のデータ
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once, before the type's first use, and fills 62 column names. Their order matches
        ''' the properties array in GetPackageDataRecord position for position (index 4 "SendMode"
        ''' pairs with SendConfiguration.AddressInfo.SendMode), so a new column must go into both
        ''' lists at the same index.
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
            ' This column is filled from AddressKind, which GetPackageDataRecord sets to "Public"
            ' before reading it.
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub


        ''' <summary>
        ''' Each of the first Count-1 names is followed by a tab, and the last name is appended
        ''' alone, so the line has no trailing tab: 62 names give 61 tabs. Indexing Count-1 relies
        ''' on the list being non-empty, which the shared constructor guarantees.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim result As StringBuilder = New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName(i) & ControlChars.Tab)
            Next
            result.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return result.ToString
        End Function
#End Region

        '
        ' S/MIMEパッケージのヘッダ情報を返す
        '
        Public Shared Function GetSmimePackageHeader() As String
            ' Four columns in the same order that GetSmimePackageDataRecord writes: address type,
            ' number, byte size and encoded certificate.
            Dim result As StringBuilder = New StringBuilder

            result.Append("AddressType")
            result.Append(ControlChars.Tab)
            result.Append("AddressNo")
            result.Append(ControlChars.Tab)
            result.Append("CertSize")
            result.Append(ControlChars.Tab)
            result.Append("CertData")

            Return result.ToString
        End Function

        '
        ' 写真パッケージのヘッダ情報を返す
        '
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five columns in the same order that GetPhotoPackageDataRecord writes: address type,
            ' address kind, number, byte size and encoded photo.
            Dim result As StringBuilder = New StringBuilder

            result.Append("AddressType")
            result.Append(ControlChars.Tab)
            result.Append("AddressKind")
            result.Append(ControlChars.Tab)
            result.Append("AddressNo")
            result.Append(ControlChars.Tab)
            result.Append("PhotoSize")
            result.Append(ControlChars.Tab)
            result.Append("PhotoData")

            Return result.ToString
        End Function

        '
        ' S/MIMEのパッケージ データを作成
        '
        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when the entry has no certificate data.
            Dim CertSize As Integer = 0
            Dim CertDataHex As String = Me.SendConfiguration.AddressInfo.CertificationData
            Dim CertDataMime As String

            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The data is held as hex, two characters per byte, so halving the length gives
                ' the byte count; for example, 512 hex characters give 256.
                CertSize = Convert.ToInt32(CertDataHex.Length / 2)
            End If
            ' The size column counts raw bytes, while the data column carries the MIME-encoded
            ' form produced by CDataUtility.
            CertDataMime = CDataUtility.ConvertHexDataToMimeData(CertDataHex)

            ' Record order is the literal type "Abbr", AbbrNo, the byte count written as decimal
            ' text, and the encoded data, separated by tabs to match GetSmimePackageHeader.
            Return "Abbr" & ControlChars.Tab & Me.AbbrNo & ControlChars.Tab & CertSize & ControlChars.Tab & CertDataMime

        End Function

        '
        ' 写真のパッケージ データを作成
        '
        Public Function GetPhotoPackageDataRecord() As String

            ' Stays 0 when the entry has no photo data.
            Dim PhotoSize As Integer = 0
            Dim PhotoDataHex As String = Me.SendConfiguration.AddressInfo.PhotoData
            Dim PhotoDataMime As String

            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                ' Same hex-to-byte halving as for certificates; for example, 2048 hex characters
                ' give 1024 bytes.
                PhotoSize = Convert.ToInt32(PhotoDataHex.Length / 2)
            End If
            PhotoDataMime = CDataUtility.ConvertHexDataToMimeData(PhotoDataHex)

            ' The address-kind column is always the literal "Public", whatever the AddressKind
            ' property holds, followed by number, byte count and encoded photo, matching
            ' GetPhotoPackageHeader.
            Return "Abbr" & ControlChars.Tab & "Public" & ControlChars.Tab & Me.AbbrNo & ControlChars.Tab & PhotoSize & ControlChars.Tab & PhotoDataMime
        End Function

        '
        ' パッケージ データを作成
        '
        Public Function GetPackageDataRecord() As String

            Dim propertyPath As String
            Dim result As StringBuilder = New StringBuilder
            ' Each entry is a dotted property path that CDataUtility.GetValueByPath resolves
            ' against this object. Entry i supplies the value for header name i in
            ' m_PackageDataName, and both lists hold 62 items.
            Dim properties() As String = New String() {"AbbrNo", "Name", "SearchKey", "WellUse", "SendConfiguration.AddressInfo.SendMode", _
                "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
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
            ' Writes to the instance itself, so the AddressKind column always reads "Public" and
            ' the property keeps that value after the call returns.
            Me.AddressKind = "Public"

            For i As Integer = 0 To properties.Length - 1
                propertyPath = properties(i)
                result.Append(CDataUtility.GetValueByPath(Me, propertyPath))

                ' A tab goes only between values, so 62 values give 61 tabs and line up with
                ' GetPackageHeader.
                If i <> properties.Length - 1 Then
                    result.Append(ControlChars.Tab)
                End If
            Next

            Return result.ToString
        End Function

#Region "独自定義Public-Method"
        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True, the number and the edit flag are also cleared. With False, both survive
            ' while every other field returns to its default.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested objects are reset in place through their own SetDefault rather than
            ' replaced, so any other holder of the same references sees the reset.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            ' The link flags IsLinkedToTsi and IsLinkedToForward are left as they were.
            Me.OldAbbrNo = ""
        End Sub
#End Region

#Region "マージでは使わない関数群"
        ''' <summary>
        ''' Not written to XML, so the value is lost on a serialisation round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' A numeric value is padded to LENGTH_NUMBER: "12" becomes "0012", and "12345"
                ' stays as it is because PadLeft never truncates. Anything IsNumeric rejects, such
                ' as "A1" or "", displays as "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing and the empty string both count as not frequently used, so CBool never
                ' sees them.
                If (myWellUse Is Nothing) OrElse _
                   ("".Equals(myWellUse) = True) Then
                    Return False
                Else
                    ' CBool accepts "True" or "False" in any case, and also numeric text ("0" is
                    ' False, any other number is True); any other text raises
                    ' InvalidCastException.
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean stores "True" or "False", the same text the constructor's
                ' implicit conversion produces.
                myWellUse = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 登録された短縮であるかをチェックする
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified entries count as present; every other flag,
            ' including Deleted and both error flags, returns False.
            Select Case myEditFlag
                Case EEditFlag.Appended, _
                     EEditFlag.Modified, _
                     EEditFlag.Registered
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 編集された短縮であるかをチェックする
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' The flags that mark a pending change (Appended, Modified, Deleted) return True;
            ' Registered and all other flags return False.
            Select Case myEditFlag
                Case EEditFlag.Appended, _
                     EEditFlag.Modified, _
                     EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' エラー状態であるかをチェックする
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate mark the entry as in error.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 未登録かのチェックを行う
        ''' </summary>
        ''' <returns>戻り値はTrueの場合登録されている状態である</returns>
        Public Overloads Function IsExist() As Boolean
            ' True for entries and for entries in error; NotRegistered and Deleted return False.
            ' Or evaluates both sides, which is harmless because both only read the flag.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 想定ボックスかチェックする
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' 送信先ボックスの短縮かどうかは、Box,BoxBody,BoxFiery のどれか
            Select Case Me.WhatIsMySendMode
                ' Box, BoxBody and BoxFiery all count as box destinations; every other send mode
                ' returns False.
                Case SendModeType.Box, _
                     SendModeType.BoxBody, _
                     SendModeType.BoxFiery
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 送信モードを返す
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            ' Exact, case-sensitive text match, so "email" matches nothing. An empty SendMode maps
            ' to NotRegistered, and so does Nothing, because VB string comparison treats Nothing
            ' as "".
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case "Email" : Return SendModeType.Email
                Case "Ftp" : Return SendModeType.Ftp
                Case "Smb" : Return SendModeType.Smb
                Case "Fax" : Return SendModeType.Fax
                Case "Box" : Return SendModeType.Box
                Case "Ifax" : Return SendModeType.Ifax
                Case "Abbr" : Return SendModeType.Abbr
                Case "GroupAbbr" : Return SendModeType.GroupAbbr
                Case "UniversalSend" : Return SendModeType.UniversalSend       'Add for UniversalSend
                Case "None" : Return SendModeType.None                         'Add for AddressBook
                Case "" : Return SendModeType.NotRegistered                    'Add for LDAP
                Case "BoxBody" : Return SendModeType.BoxBody
                Case "BoxFiery" : Return SendModeType.BoxFiery
                Case "SipFax" : Return SendModeType.SipFax                     ' SIP-Fax(SendMode="SipFax")
                Case "IPAddressFax" : Return SendModeType.IPAddressFax         ' ネットワークFAX-IP アドレスFAX(SendMode="IPAddressFax")
                Case "WebDav" : Return SendModeType.WebDav
            End Select

            ' Any unmatched text returns Nothing, which becomes the enum's default zero value.
            Return Nothing
        End Function

        ''' <summary>
        ''' 送信グループを返す(マシンへ登録するのとは逆変換)
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Any text other than "Scan" or "Fax", including "" and Nothing, maps to DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan" : Return SendGroupType.Scan
                Case "Fax" : Return SendGroupType.Fax
                Case Else : Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Shortcut over WhatIsMySendGroup; DoNotCare and Fax both give False.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Shortcut over WhatIsMySendGroup; DoNotCare and Scan both give False.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' ネットワークFAX-機種種別を返す(マシンへ登録するのとは逆変換)
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Exact, case-sensitive match against the network-fax model text.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return TargetModelType.Monochrome
                Case "Color" : Return TargetModelType.Color
            End Select

            ' Any other model text returns the enum's default zero value.
            Return Nothing
        End Function

#End Region

#Region "KIV-methods for KIWL"
        ''' <summary>
        ''' パブリック/ローカルリスト識別
        ''' </summary>
        Public Property AddressKind() As String
            Get
                ' Also copied by Copy and compared by Equals, and written as the "AddressKind"
                ' package column.
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property
#End Region

#Region "Bug730 Addressbook restrictions"
        '"Bug730 Addressbook restrictions"
        ''' <summary>
        ''' Flag which indicated the  [en] existence of link(for  TSI item ) 
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return Me.m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' Flag which indicated the  [en] existence of link(for forward frequent destination)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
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
