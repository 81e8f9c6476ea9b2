' Describes one address book destination: SendMode names the active transport, and a separate mode
' object holds the settings for each transport, alongside abbreviation numbers, S/MIME and
' certificate data, and icon or photo data. The constructor creates every mode object, so none
' starts as Nothing; Copy copies each through its own Copy, Equals compares every field through
' nested Equals calls, and SetDefault resets the same objects in place. DispAbbrNo and
' DispGroupAbbrNo give zero-padded forms that Equals compares, and GetKeyString builds a text key
' from SendMode plus only the active mode's key.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace Address.Parameter
    ''' <summary>
    ''' アドレス帳情報用の情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("AddressInfo")> _
    Public Class CAddressInfo

        ''' <summary>
        ''' One of the SendMode_ constants; it decides which mode object GetKeyString reads, while
        ''' the other mode objects keep their values.
        ''' </summary>
        Private mySendMode As String
        ''' <summary>
        ''' Each mode object field is created by the constructor and replaced only through its
        ''' setter or by Copy; SetDefault resets it in place.
        ''' </summary>
        Private myEmailMode As CEmailMode
        Private myFtpServerMode As CFtpServerMode
        Private mySmbMode As CSmbMode
        Private myBoxMode As CBoxMode
        Private myFaxMode As CFaxMode
        Private myIfaxMode As CIfaxMode
        Private mySipFaxMode As CSipFaxMode
        Private myIPAddressFaxMode As CIPAddressFaxMode
        ''' <summary>
        ''' Kept as text; DispAbbrNo pads it to four digits and Equals compares that padded form
        ''' instead.
        ''' </summary>
        Private myAbbrNo As String
        Private myGroupAbbrNo As String
        ''' <summary>
        ''' Compared with SmimeData_Exist by IsSmimeExist; any other text counts as absent.
        ''' </summary>
        Private mySmimeData As String
        Private mySMimeSetting As CSMimeSetting
        ''' <summary>
        ''' One of the ImageType_ constants; IsPhotoExist tests it against ImageType_Photo.
        ''' </summary>
        Private myImageType As String
        Private myIconID As String
        Private myPhotoData As String
        Private myPhotoSize As String
        ''' <summary>
        ''' Starts at NotRegistered in both the constructor and SetDefault.
        ''' </summary>
        Private myPhotoEditFlag As CEnumDefine.EEditFlag
        Private myWebDavMode As CWebDavMode
        Private myCertificationData As String '証明書登録データ

        'クラス部型定数
        Public Const SearchKey_Aa_Japan As String = "Aa"
        Public Const SearchKey_Ka_Japan As String = "Ka"
        Public Const SearchKey_Sa_Japan As String = "Sa"
        Public Const SearchKey_Ta_Japan As String = "Ta"
        Public Const SearchKey_Na_Japan As String = "Na"
        Public Const SearchKey_Ha_Japan As String = "Ha"
        Public Const SearchKey_Ma_Japan As String = "Ma"
        Public Const SearchKey_Ya_Japan As String = "Ya"
        Public Const SearchKey_RaWa_Japan As String = "RaWa"
        Public Const SearchKey_Ascii_Japan As String = "Ascii"
        Public Const SearchKey_Other_Japan As String = "Other"

        Public Const SearchKey_Abc_Other As String = "Abc"
        Public Const SearchKey_Def_Other As String = "Def"
        Public Const SearchKey_Ghi_Other As String = "Ghi"
        Public Const SearchKey_Jkl_Other As String = "Jkl"
        Public Const SearchKey_Mno_Other As String = "Mno"
        Public Const SearchKey_Pqrs_Other As String = "Pqrs"
        Public Const SearchKey_Tuv_Other As String = "Tuv"
        Public Const SearchKey_Wxyz_Other As String = "Wxyz"
        Public Const SearchKey_Other_Other As String = "Other"

        ''' <summary>
        ''' GetKeyString appends a mode key only for Email, Ftp, Smb, Box, Fax, Ifax, SipFax,
        ''' IPAddressFax and WebDav; the other values add nothing after the mode name.
        ''' </summary>
        Public Const SendMode_Email As String = "Email"
        Public Const SendMode_Ftp As String = "Ftp"
        Public Const SendMode_Smb As String = "Smb"
        Public Const SendMode_Fax As String = "Fax"
        Public Const SendMode_Box As String = "Box"
        Public Const SendMode_Ifax As String = "Ifax"
        Public Const SendMode_Abbr As String = "Abbr"
        Public Const SendMode_GroupAbbr As String = "GroupAbbr"
        Public Const SendMode_UniversalSend As String = "UniversalSend"
        Public Const SendMode_None As String = "None"
        Public Const SendMode_NoRegistered As String = ""
        Public Const SendMode_BoxBody As String = "BoxBody"         '未登録
        Public Const SendMode_BoxFiery As String = "BoxFiery"       '未登録
        Public Const SendMode_SipFax As String = "SipFax"
        Public Const SendMode_IPAddressFax As String = "IPAddressFax"
        Public Const SendMode_WebDav As String = "WebDav"

        ''' <summary>
        ''' IsSmimeExist checks only for SmimeData_Exist; NoExist is what the constructor and
        ''' SetDefault assign.
        ''' </summary>
        Public Const SmimeData_Exist As String = "Exist"
        Public Const SmimeData_NoExist As String = "NoExist"

        ''' <summary>
        ''' The default is Icon, and only Photo makes IsPhotoExist return True.
        ''' </summary>
        Public Const ImageType_Notset As String = "Notset"
        Public Const ImageType_Icon As String = "Icon"
        Public Const ImageType_Photo As String = "Photo"
        Public Const ImageType_Unidentified As String = "Unidentified"

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        ''' <summary>
        ''' Any text is stored as given; text matching no constant falls to Case Else in
        ''' GetKeyString.
        ''' </summary>
        Public Property SendMode() As String
            Get
                Return mySendMode
            End Get
            Set(ByVal Value As String)
                mySendMode = Value
            End Set
        End Property
        Public Property EmailMode() As CEmailMode
            Get
                Return myEmailMode
            End Get
            Set(ByVal Value As CEmailMode)
                myEmailMode = Value
            End Set
        End Property
        Public Property FtpServerMode() As CFtpServerMode
            Get
                Return myFtpServerMode
            End Get
            Set(ByVal Value As CFtpServerMode)
                myFtpServerMode = Value
            End Set
        End Property
        Public Property SmbMode() As CSmbMode
            Get
                Return mySmbMode
            End Get
            Set(ByVal Value As CSmbMode)
                mySmbMode = Value
            End Set
        End Property
        Public Property BoxMode() As CBoxMode
            Get
                Return myBoxMode
            End Get
            Set(ByVal Value As CBoxMode)
                myBoxMode = Value
            End Set
        End Property
        Public Property FaxMode() As CFaxMode
            Get
                Return myFaxMode
            End Get
            Set(ByVal Value As CFaxMode)
                myFaxMode = Value
            End Set
        End Property
        Public Property IfaxMode() As CIfaxMode
            Get
                Return myIfaxMode
            End Get
            Set(ByVal Value As CIfaxMode)
                myIfaxMode = Value
            End Set
        End Property

        Public Property SipFaxMode() As CSipFaxMode
            Get
                Return mySipFaxMode
            End Get
            Set(ByVal Value As CSipFaxMode)
                mySipFaxMode = Value
            End Set
        End Property
        Public Property IPAddressFaxMode() As CIPAddressFaxMode
            Get
                Return myIPAddressFaxMode
            End Get
            Set(ByVal Value As CIPAddressFaxMode)
                myIPAddressFaxMode = Value
            End Set
        End Property

        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        Public Property SmimeData() As String
            Get
                Return mySmimeData
            End Get
            Set(ByVal Value As String)
                mySmimeData = Value
            End Set
        End Property
        Public Property CertificationData() As String
            Get
                Return myCertificationData
            End Get
            Set(ByVal Value As String)
                myCertificationData = Value
            End Set
        End Property
        Public Property SmimeSetting() As CSMimeSetting
            Get
                Return mySMimeSetting
            End Get
            Set(ByVal Value As CSMimeSetting)
                mySMimeSetting = Value
            End Set
        End Property
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
        Public Property PhotoData() As String
            Get
                Return myPhotoData
            End Get
            Set(ByVal Value As String)
                myPhotoData = Value
            End Set
        End Property
        Public Property PhotoSize() As String
            Get
                Return myPhotoSize
            End Get
            Set(ByVal Value As String)
                myPhotoSize = Value
            End Set
        End Property
        Public Property PhotoEditFlag() As CEnumDefine.EEditFlag
            Get
                Return myPhotoEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myPhotoEditFlag = Value
            End Set
        End Property
        Public Property WebDavMode() As CWebDavMode
            Get
                Return myWebDavMode
            End Get
            Set(ByVal Value As CWebDavMode)
                myWebDavMode = Value
            End Set
        End Property
        Public Sub New()
            ' Every mode object is created here so Copy, Equals, SetDefault and GetKeyString can
            ' call into them directly; SendMode starts at None and ImageType at Icon with IconID
            ' "1".
            mySendMode = CAddressInfo.SendMode_None
            myEmailMode = New CEmailMode
            myFtpServerMode = New CFtpServerMode
            mySmbMode = New CSmbMode
            myBoxMode = New CBoxMode
            myFaxMode = New CFaxMode
            myIfaxMode = New CIfaxMode
            mySipFaxMode = New CSipFaxMode
            myIPAddressFaxMode = New CIPAddressFaxMode
            ' Both numbers start at "0", which DispAbbrNo shows as "0000" and DispGroupAbbrNo as
            ' "000".
            myAbbrNo = "0"
            myGroupAbbrNo = "0"
            mySmimeData = SmimeData_NoExist
            mySMimeSetting = New CSMimeSetting
            myImageType = ImageType_Icon
            myIconID = "1"
            myPhotoData = ""
            myPhotoSize = "0"
            myPhotoEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myWebDavMode = New CWebDavMode
            myCertificationData = ""
        End Sub
        Public Function Copy() As CAddressInfo
            ' Starts from a new instance whose constructor-built mode objects are then replaced by
            ' copies of this one's, so the result holds none of this object's mode instances.
            Dim obj As New CAddressInfo
            With obj
                .SendMode = SendMode
                .EmailMode = EmailMode.Copy
                .FtpServerMode = FtpServerMode.Copy
                .SmbMode = SmbMode.Copy
                .BoxMode = BoxMode.Copy
                .FaxMode = FaxMode.Copy
                .IfaxMode = IfaxMode.Copy
                .SipFaxMode = SipFaxMode.Copy
                .IPAddressFaxMode = IPAddressFaxMode.Copy
                .AbbrNo = AbbrNo
                .GroupAbbrNo = GroupAbbrNo
                .SmimeData = SmimeData
                .SmimeSetting = SmimeSetting.Copy
                .ImageType = ImageType
                .IconID = IconID
                .PhotoData = PhotoData
                .PhotoSize = PhotoSize
                ' PhotoEditFlag is an enum and is copied by value; the strings are immutable, so
                ' sharing them is equivalent to copying.
                .PhotoEditFlag = PhotoEditFlag
                .WebDavMode = WebDavMode.Copy
                .CertificationData = CertificationData
            End With
            Return obj
        End Function
        Public Overloads Function Equals(ByVal objInfo As CAddressInfo) As Boolean
            ' Overloads, not Overrides: it runs only when the argument is typed CAddressInfo,
            ' while calls through an Object reference use reference equality. It returns False at
            ' the first difference and checks every mode object whether or not SendMode makes it
            ' active.
            With objInfo
                If Not (SendMode.Equals(.SendMode)) Then Return False
                ' Each nested Equals runs on this instance's mode object, so those fields must
                ' hold objects, as the constructor and Copy leave them.
                If Not (EmailMode.Equals(.EmailMode)) Then Return False
                If Not (FtpServerMode.Equals(.FtpServerMode)) Then Return False
                If Not (SmbMode.Equals(.SmbMode)) Then Return False
                If Not (BoxMode.Equals(.BoxMode)) Then Return False
                If Not (FaxMode.Equals(.FaxMode)) Then Return False
                If Not (IfaxMode.Equals(.IfaxMode)) Then Return False
                ' Abbreviation numbers are compared in display form: "5" and "0005" both become
                ' "0005" and match, and two non-numeric values map to the same empty result and
                ' match too.
                If Not (DispAbbrNo.Equals(.DispAbbrNo)) Then Return False
                ' Group numbers work likewise with three digits: "7" and "007" match.
                If Not (DispGroupAbbrNo.Equals(.DispGroupAbbrNo)) Then Return False
                If Not (SipFaxMode.Equals(.SipFaxMode)) Then Return False
                If Not (IPAddressFaxMode.Equals(.IPAddressFaxMode)) Then Return False
                If Not (SmimeData.Equals(.SmimeData)) Then Return False
                If Not (SmimeSetting.Equals(.SmimeSetting)) Then Return False
                If Not (ImageType.Equals(.ImageType)) Then Return False
                If Not (IconID.Equals(.IconID)) Then Return False
                If Not (PhotoData.Equals(.PhotoData)) Then Return False
                If Not (PhotoSize.Equals(.PhotoSize)) Then Return False
                If Not (PhotoEditFlag.Equals(.PhotoEditFlag)) Then Return False
                If Not (WebDavMode.Equals(.WebDavMode)) Then Return False
                ' Certificate data is compared in every SendMode, so entries differing only there
                ' are unequal even outside Email mode.
                If Not (CertificationData.Equals(.CertificationData)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets in place instead of replacing the mode objects, so references held elsewhere see
        ''' the defaults. Unlike the constructor, it leaves SmimeSetting as it is.
        ''' </summary>
        Public Sub SetDefault()
            mySendMode = CAddressInfo.SendMode_None
            ' Resetting in place relies on the constructor having created each mode object.
            myEmailMode.SetDefault()
            myFtpServerMode.SetDefault()
            mySmbMode.SetDefault()
            myBoxMode.SetDefault()
            myFaxMode.SetDefault()
            myIfaxMode.SetDefault()
            myAbbrNo = "0"
            myGroupAbbrNo = "0"
            mySipFaxMode.SetDefault()
            myIPAddressFaxMode.SetDefault()
            myImageType = ImageType_Icon
            myIconID = "1"
            myPhotoEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myWebDavMode.SetDefault()
            mySmimeData = SmimeData_NoExist
            myPhotoData = ""
            myPhotoSize = "0"
            myCertificationData = ""
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' IsNumeric gates the padding, and PadLeft only lengthens, so "7" gives "0007",
                ' "12345" stays "12345", and non-numeric text gives an empty result.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)    '0パディング 4桁
                Else
                    Return ""
                End If
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Same rule with three digits: "7" gives "007" and "1234" stays as it is.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)   '0パディング 3桁
                Else
                    Return ""
                End If
            End Get
        End Property

        Public Function IsSmimeExist() As Boolean
            ' Nothing or empty returns False first; otherwise only an exact, case-sensitive match
            ' with "Exist" returns True, so "exist" counts as absent.
            If mySmimeData Is Nothing OrElse mySmimeData.Length() = 0 Then Return False
            If SmimeData_Exist.Equals(mySmimeData) Then Return True
            Return False
        End Function

        Public Function IsPhotoExist() As Boolean
            ' Nothing returns False before the comparison; otherwise only an exact, case-sensitive
            ' match with ImageType_Photo returns True.
            If myImageType Is Nothing Then Return False
            If ImageType_Photo.Equals(myImageType) Then Return True
            Return False
        End Function

        Public Function GetKeyString() As String
            ' Builds SendMode, a CRLF, then the active mode's own key; inactive modes are ignored,
            ' so two entries differing only in an inactive mode give the same key.
            Dim str As New System.Text.StringBuilder()
            str.Append(SendMode)
            str.Append(vbCrLf)
            Select Case SendMode
                ' Email adds a second CRLF and the certificate data, so a certificate change
                ' alters the key only in this mode.
                Case SendMode_Email
                    str.Append(EmailMode.GetKeyString())
                    str.Append(vbCrLf)
                    str.Append(CertificationData)
                Case SendMode_Smb
                    str.Append(SmbMode.GetKeyString())
                Case SendMode_Box
                    str.Append(BoxMode.GetKeyString())
                Case SendMode_Ifax
                    str.Append(IfaxMode.GetKeyString())
                ' Example: SendMode "Fax" yields "Fax", CRLF, then the text of
                ' FaxMode.GetKeyString().
                Case SendMode_Fax
                    str.Append(FaxMode.GetKeyString())
                ' UniversalSend here, and None, NoRegistered and Case Else (Abbr, GroupAbbr,
                ' BoxBody, BoxFiery or unknown text) below, leave the key as just the mode name
                ' and CRLF.
                Case SendMode_UniversalSend
                Case SendMode_Ftp
                    str.Append(FtpServerMode.GetKeyString())
                Case SendMode_None
                Case SendMode_NoRegistered
                Case SendMode_SipFax
                    str.Append(SipFaxMode.GetKeyString())
                Case SendMode_IPAddressFax
                    str.Append(IPAddressFaxMode.GetKeyString())
                Case SendMode_WebDav
                    str.Append(WebDavMode.GetKeyString())
                Case Else
            End Select
            Return str.ToString
        End Function
    End Class
End Namespace
