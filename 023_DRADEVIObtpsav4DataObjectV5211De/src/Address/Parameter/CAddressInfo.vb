' Describes one address-book destination. A SendMode string picks which of the nested mode objects
' is in use: email, FTP server, SMB, box, fax, Ifax, SIP fax, IP-address fax or WebDAV. The class
' also carries abbreviation and group numbers, S/MIME and certificate data, and icon or photo
' details, and XmlSerializer reads and writes it under the type name AddressInfo. Copy and Equals
' delegate to each nested object's own Copy and Equals, and SetDefault resets the nested objects
' in place. GetKeyString builds a text key from SendMode plus the key of the matching mode object.
Namespace Address.Parameter
    ''' <summary>
    ''' アドレスの構成情報.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="AddressInfo")> _
    Public Class CAddressInfo

        ''' <summary>
        ''' Holds one of the SendMode_ constants below. GetKeyString branches on it, and a value
        ''' with no branch there adds nothing after the first line.
        ''' </summary>
        Private mySendMode As String
        ''' <summary>
        ''' The nested mode objects are created in New and must all stay non-Nothing, since Copy,
        ''' Equals and SetDefault call members on each without checking.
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
        ''' AbbrNo and GroupAbbrNo are stored as given, but Equals compares their zero-padded forms
        ''' from DispAbbrNo and DispGroupAbbrNo.
        ''' </summary>
        Private myAbbrNo As String
        Private myGroupAbbrNo As String
        ''' <summary>
        ''' Expected to hold SmimeData_Exist or SmimeData_NoExist; IsSmimeExist treats anything
        ''' other than exactly "Exist" as absent.
        ''' </summary>
        Private mySmimeData As String
        Private myImageType As String
        Private myIconID As String
        Private myPhotoData As String
        Private myPhotoSize As String
        ''' <summary>
        ''' An enum value, not text, so Copy assigns it and Equals compares it by value.
        ''' </summary>
        Private myPhotoEditFlag As Common.CEnumDefine.EEditFlag
        Private myWebDavMode As CWebDavMode
        ''' <summary>
        ''' Free text; GetKeyString appends it only for the Email send mode.
        ''' </summary>
        Private myCertificationData As String

        ''' <summary>
        ''' Search-key labels in two groups, one ending _Japan and one ending _Other. The text
        ''' "Other" appears in both groups, so the value alone does not show which group it came
        ''' from.
        ''' </summary>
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

        '送信モード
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
        ''' <summary>
        ''' The empty text marks an unregistered entry; New and SetDefault use SendMode_None
        ''' instead.
        ''' </summary>
        Public Const SendMode_NoRegistered As String = ""
        ''' <summary>
        ''' Like Abbr and GroupAbbr, BoxBody and BoxFiery have no branch in GetKeyString, so their
        ''' key is only the mode name and a line break.
        ''' </summary>
        Public Const SendMode_BoxBody As String = "BoxBody"
        Public Const SendMode_BoxFiery As String = "BoxFiery"
        Public Const SendMode_SipFax As String = "SipFax"
        Public Const SendMode_IPAddressFax As String = "IPAddressFax"
        Public Const SendMode_WebDav As String = "WebDav"

        'S/MIME証明書の存在有無
        Public Const SmimeData_Exist As String = "Exist"
        Public Const SmimeData_NoExist As String = "NoExist"

        'イメージタイプ
        Public Const ImageType_Notset As String = "Notset"
        ''' <summary>
        ''' ImageType_Icon is the default from New and SetDefault; IsPhotoExist answers True only
        ''' for ImageType_Photo.
        ''' </summary>
        Public Const ImageType_Icon As String = "Icon"
        Public Const ImageType_Photo As String = "Photo"
        Public Const ImageType_Unidentified As String = "Unidentified"

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        ''' <summary>
        ''' 送信モード.
        ''' </summary>
        ''' <value>The send mode.</value>
        ''' <returns>The send mode.</returns>
        ''' <remarks></remarks>
        Public Property SendMode() As String
            Get
                Return (Me.mySendMode)
            End Get
            Set(ByVal Value As String)
                Me.mySendMode = Value
            End Set
        End Property

        Public Property EmailMode() As CEmailMode
            Get
                Return (Me.myEmailMode)
            End Get
            Set(ByVal Value As CEmailMode)
                Me.myEmailMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイルサーバモード情報.
        ''' </summary>
        ''' <value>The ftp server mode.</value>
        ''' <returns>The ftp server mode.</returns>
        ''' <remarks></remarks>
        Public Property FtpServerMode() As CFtpServerMode
            Get
                Return (Me.myFtpServerMode)
            End Get
            Set(ByVal Value As CFtpServerMode)
                Me.myFtpServerMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Ｗｉｎｄｏｗｓモード情報.
        ''' </summary>
        ''' <value>The SMB mode.</value>
        ''' <returns>The SMB mode.</returns>
        ''' <remarks></remarks>
        Public Property SmbMode() As CSmbMode
            Get
                Return (Me.mySmbMode)
            End Get
            Set(ByVal Value As CSmbMode)
                Me.mySmbMode = Value
            End Set
        End Property

        ''' <summary>
        ''' BOXモード情報.
        ''' </summary>
        ''' <value>The box mode.</value>
        ''' <returns>The box mode.</returns>
        ''' <remarks></remarks>
        Public Property BoxMode() As CBoxMode
            Get
                Return (Me.myBoxMode)
            End Get
            Set(ByVal Value As CBoxMode)
                Me.myBoxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' FAXモード情報
        ''' </summary>
        ''' <value>The fax mode.</value>
        ''' <returns>The fax mode.</returns>
        ''' <remarks></remarks>
        Public Property FaxMode() As CFaxMode
            Get
                Return (Me.myFaxMode)
            End Get
            Set(ByVal Value As CFaxMode)
                Me.myFaxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Ifaxモード情報
        ''' </summary>
        ''' <value>The ifax mode.</value>
        ''' <returns>The ifax mode.</returns>
        ''' <remarks></remarks>
        Public Property IfaxMode() As CIfaxMode
            Get
                Return (Me.myIfaxMode)
            End Get
            Set(ByVal Value As CIfaxMode)
                Me.myIfaxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' SipFaxモード情報.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SipFaxMode() As CSipFaxMode
            Get
                Return (Me.mySipFaxMode)
            End Get
            Set(ByVal Value As CSipFaxMode)
                Me.mySipFaxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' IPAddressFAXモード情報.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IPAddressFaxMode() As CIPAddressFaxMode
            Get
                Return (Me.myIPAddressFaxMode)
            End Get
            Set(ByVal Value As CIPAddressFaxMode)
                Me.myIPAddressFaxMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 短縮キーID番号(0001～2000).
        ''' </summary>
        ''' <value>The abbr no.</value>
        ''' <returns>The abbr no.</returns>
        ''' <remarks></remarks>
        Public Property AbbrNo() As String
            Get
                ' Kept as text; the default "0" is numeric, so DispAbbrNo shows it as "0000".
                Return (Me.myAbbrNo)
            End Get
            Set(ByVal Value As String)
                Me.myAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' グループID番号(001～500).
        ''' </summary>
        ''' <value>The group abbr no.</value>
        ''' <returns>The group abbr no.</returns>
        ''' <remarks></remarks>
        Public Property GroupAbbrNo() As String
            Get
                ' Kept as text; the default "0" shows as "000" through DispGroupAbbrNo.
                Return (Me.myGroupAbbrNo)
            End Get
            Set(ByVal Value As String)
                Me.myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' S/MIME証明書データ.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmimeData() As String
            Get
                Return (Me.mySmimeData)
            End Get
            Set(ByVal Value As String)
                Me.mySmimeData = Value
            End Set
        End Property

        ''' <summary>
        ''' 証明書データ.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertificationData() As String
            Get
                ' Appended to the Email key in GetKeyString, so two email entries that differ only
                ' here get different keys.
                Return (Me.myCertificationData)
            End Get
            Set(ByVal Value As String)
                Me.myCertificationData = Value
            End Set
        End Property

        ''' <summary>
        ''' イメージタイプ情報.
        ''' </summary>
        ''' <value>The type of the image.</value>
        ''' <returns>The type of the image.</returns>
        ''' <remarks></remarks>
        Public Property ImageType() As String
            Get
                Return (Me.myImageType)
            End Get
            Set(ByVal Value As String)
                Me.myImageType = Value
            End Set
        End Property

        ''' <summary>
        ''' アイコンID.
        ''' </summary>
        ''' <value>The icon ID.</value>
        ''' <returns>The icon ID.</returns>
        ''' <remarks></remarks>
        Public Property IconID() As String
            Get
                Return (Me.myIconID)
            End Get
            Set(ByVal Value As String)
                Me.myIconID = Value
            End Set
        End Property

        ''' <summary>
        ''' 写真データNo.
        ''' </summary>
        ''' <value>The photo file name.</value>
        ''' <returns>The photo file name.</returns>
        ''' <remarks></remarks>
        Public Property PhotoData() As String
            Get
                Return (Me.myPhotoData)
            End Get
            Set(ByVal Value As String)
                Me.myPhotoData = Value
            End Set
        End Property

        ''' <summary>
        ''' 写真サイズ.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhotoSize() As String
            Get
                ' Text with a default of "0"; Equals compares it as text, so "0" and "00" differ.
                Return (Me.myPhotoSize)
            End Get
            Set(ByVal Value As String)
                Me.myPhotoSize = Value
            End Set
        End Property

        ''' <summary>
        ''' 写真の操作状態.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhotoEditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return (Me.myPhotoEditFlag)
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                Me.myPhotoEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' WebDavモード.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WebDavMode() As CWebDavMode
            Get
                Return (Me.myWebDavMode)
            End Get
            Set(ByVal Value As CWebDavMode)
                Me.myWebDavMode = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The starting mode is SendMode_None, not the empty SendMode_NoRegistered.
            Me.mySendMode = SendMode_None
            ' Every nested mode object is created here, so later calls to Copy, Equals and
            ' SetDefault find a non-Nothing instance.
            Me.myEmailMode = New CEmailMode
            Me.myFtpServerMode = New CFtpServerMode
            Me.mySmbMode = New CSmbMode
            Me.myBoxMode = New CBoxMode
            Me.myFaxMode = New CFaxMode
            Me.myIfaxMode = New CIfaxMode
            Me.mySipFaxMode = New CSipFaxMode
            Me.myIPAddressFaxMode = New CIPAddressFaxMode
            ' The default numbers are "0" rather than empty text, so their display forms are
            ' "0000" and "000" rather than "".
            Me.myAbbrNo = "0"
            Me.myGroupAbbrNo = "0"
            ' A new entry starts with no S/MIME data, an icon image with ID "1", an empty photo
            ' with size "0" and an unregistered photo state.
            Me.mySmimeData = SmimeData_NoExist
            Me.myImageType = ImageType_Icon
            Me.myIconID = "1"
            Me.myPhotoData = ""
            Me.myPhotoSize = "0"
            Me.myPhotoEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myWebDavMode = New CWebDavMode
            Me.myCertificationData = ""
        End Sub

        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAddressInfo

            ' Starts from a fresh instance and then overwrites every member, so the defaults from
            ' New do not remain in the copy.
            Dim objReturn As New CAddressInfo

            With objReturn

                .SendMode = Me.SendMode
                ' The nested modes come from their own Copy methods instead of sharing this
                ' instance's references; the strings and the enum are assigned directly.
                .EmailMode = Me.EmailMode.Copy()
                .FtpServerMode = Me.FtpServerMode.Copy()
                .SmbMode = Me.SmbMode.Copy()
                .BoxMode = Me.BoxMode.Copy()
                .FaxMode = Me.FaxMode.Copy()
                .IfaxMode = Me.IfaxMode.Copy()
                .SipFaxMode = Me.SipFaxMode.Copy()
                ' Called without parentheses; VB treats this the same as Copy().
                .IPAddressFaxMode = Me.IPAddressFaxMode.Copy
                .AbbrNo = Me.AbbrNo
                .GroupAbbrNo = Me.GroupAbbrNo
                .SmimeData = Me.SmimeData
                .ImageType = Me.ImageType
                .IconID = Me.IconID
                .PhotoData = Me.PhotoData
                .PhotoSize = Me.PhotoSize
                .PhotoEditFlag = Me.PhotoEditFlag
                .WebDavMode = Me.WebDavMode.Copy()
                .CertificationData = Me.CertificationData

            End With

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAddressInfo) As Boolean

            ' Members are checked in a fixed order, and the first difference returns False. A
            ' Nothing argument or a Nothing string member on this side raises
            ' NullReferenceException.
            With objInfo

                ' String members are compared ordinally and case-sensitively.
                If Me.SendMode.Equals(.SendMode) = False Then
                    Return False
                End If

                If Me.EmailMode.Equals(.EmailMode) = False Then
                    Return False
                End If

                If Me.FtpServerMode.Equals(.FtpServerMode) = False Then
                    Return False
                End If

                If Me.SmbMode.Equals(.SmbMode) = False Then
                    Return False
                End If

                If Me.BoxMode.Equals(.BoxMode) = False Then
                    Return False
                End If

                If Me.FaxMode.Equals(.FaxMode) = False Then
                    Return False
                End If

                If Me.IfaxMode.Equals(.IfaxMode) = False Then
                    Return False
                End If

                '略称名称比較はダミー表示を比較する
                If Me.DispAbbrNo.Equals(.DispAbbrNo) = False Then
                    Return False
                End If

                '略称名称比較はダミー表示を比較する
                If Me.DispGroupAbbrNo.Equals(.DispGroupAbbrNo) = False Then
                    Return False
                End If

                If Me.SipFaxMode.Equals(.SipFaxMode) = False Then
                    Return False
                End If

                If Me.IPAddressFaxMode.Equals(.IPAddressFaxMode) = False Then
                    Return False
                End If

                If Me.SmimeData.Equals(.SmimeData) = False Then
                    Return False
                End If

                If Me.ImageType.Equals(.ImageType) = False Then
                    Return False
                End If

                If Me.IconID.Equals(.IconID) = False Then
                    Return False
                End If

                If Me.PhotoData.Equals(.PhotoData) = False Then
                    Return False
                End If

                If Me.PhotoSize.Equals(.PhotoSize) = False Then
                    Return False
                End If

                ' Enum Equals compares the underlying values.
                If Me.PhotoEditFlag.Equals(.PhotoEditFlag) = False Then
                    Return False
                End If

                If Me.WebDavMode.Equals(.WebDavMode) = False Then
                    Return False
                End If

                If Me.CertificationData.Equals(.CertificationData) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト状態の設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()

            ' Unlike New, this resets the nested mode objects in place through their own
            ' SetDefault, so an outside reference to, say, EmailMode sees the reset too.
            Me.mySendMode = SendMode_None
            ' Needs every nested mode to be non-Nothing; one set to Nothing raises
            ' NullReferenceException here.
            Me.myEmailMode.SetDefault()
            Me.myFtpServerMode.SetDefault()
            Me.mySmbMode.SetDefault()
            Me.myBoxMode.SetDefault()
            Me.myFaxMode.SetDefault()
            Me.myIfaxMode.SetDefault()
            Me.myAbbrNo = "0"
            Me.myGroupAbbrNo = "0"
            Me.mySipFaxMode.SetDefault()
            Me.myIPAddressFaxMode.SetDefault()
            Me.myImageType = ImageType_Icon
            Me.myIconID = "1"
            Me.myPhotoEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myWebDavMode.SetDefault()
            ' The remaining fields get the same values New gives them, so Equals then finds no
            ' difference from a new object in any of these fields.
            Me.mySmimeData = SmimeData_NoExist
            Me.myPhotoData = ""
            Me.myPhotoSize = "0"
            Me.myCertificationData = ""

        End Sub

        ''' <summary>
        ''' AbbrNo ダミー表示.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' IsNumeric decides which branch runs. Numeric text is left-padded with zeros to
                ' four characters, so "12" gives "0012" and "12345" stays "12345". Nothing, empty
                ' text or other text gives "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' GroupAbbrNo ダミー表示.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' The same rule with a width of three: "7" gives "007", "500" stays "500", and
                ' non-numeric text gives "".
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' S/MIME証明書データの存在を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSmimeExist() As Boolean
            ' Nothing or empty text means no data. Otherwise only the exact text "Exist" counts,
            ' so "exist" and "NoExist" both give False.
            If mySmimeData Is Nothing OrElse mySmimeData.Length = 0 Then
                Return False
            Else
                If SmimeData_Exist.Equals(mySmimeData) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        ''' <summary>
        ''' 写真の存在を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsPhotoExist() As Boolean
            ' Only the exact text "Photo" counts; ImageType_Icon, ImageType_Notset,
            ' ImageType_Unidentified, other text and Nothing all give False.
            If myImageType Is Nothing Then
                Return False
            Else
                If ImageType_Photo.Equals(myImageType) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        ''' <summary>
        ''' キー文字列を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' The key is SendMode, a line break, then the matching mode's own key; Email also adds
            ' a second line break and CertificationData. For example, SendMode "Fax" yields "Fax"
            ' & vbCrLf & FaxMode.GetKeyString().
            Dim strKey As New System.Text.StringBuilder

            strKey.Append(SendMode)
            strKey.Append(vbCrLf)

            ' Only the mode named by SendMode contributes to the key, and data in the other nested
            ' modes is ignored. Modes without a Case here leave just the first line, as do
            ' UniversalSend, None and the empty NoRegistered. A Nothing SendMode appends nothing
            ' and reaches the empty-text case, because VB treats Nothing as equal to empty text.
            Select Case SendMode
                Case SendMode_Email
                    ' The certification data follows the email key, so entries with the same email
                    ' key but different certificates get different keys.
                    strKey.Append(EmailMode.GetKeyString())
                    strKey.Append(vbCrLf)
                    strKey.Append(CertificationData)
                Case SendMode_Smb
                    strKey.Append(SmbMode.GetKeyString())
                Case SendMode_Box
                    strKey.Append(BoxMode.GetKeyString())
                Case SendMode_Ifax
                    strKey.Append(IfaxMode.GetKeyString())
                Case SendMode_Fax
                    strKey.Append(FaxMode.GetKeyString())
                Case SendMode_UniversalSend
                    '現時点では無い
                Case SendMode_Ftp
                    strKey.Append(FtpServerMode.GetKeyString())
                Case SendMode_None
                    '現時点では無い
                Case SendMode_NoRegistered
                    '現時点では無い
                Case SendMode_SipFax
                    strKey.Append(SipFaxMode.GetKeyString())
                Case SendMode_IPAddressFax
                    strKey.Append(IPAddressFaxMode.GetKeyString())
                Case SendMode_WebDav
                    strKey.Append(WebDavMode.GetKeyString())
            End Select

            Return strKey.ToString()
        End Function
    End Class


End Namespace
