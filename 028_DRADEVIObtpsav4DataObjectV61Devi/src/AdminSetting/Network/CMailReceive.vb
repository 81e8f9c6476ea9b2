' Holds two XML-serializable groups of mail-receive settings as plain text fields. CMailReceive
' covers receiving by polling a server: address, credentials, interval, APOP, SSL/TLS, MDN reply,
' and nested verification, auto-delete and print settings. CMailReceiveSmtp covers receiving over
' SMTP: SSL mode, ports, timeout, authentication, a domain filter, DSN and a connection limit. In
' each class the constructor puts a non-Nothing default in every field, then Copy and Equals walk
' all fields and call methods on them. The Is* properties are XmlIgnore'd Boolean views that
' translate to and from the stored text, and the two classes use different text vocabularies for
' those flags.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV61

Namespace AdminSetting.Network
    ''' <summary>
    ''' 受信設定(メール受信)クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

        ''' <summary>受信設定(メール受信)をonにするか。IsEnableで設定してください</summary>
        Private myEnable As String
        ''' <summary>
        ''' MailReceive + get/set
        ''' </summary>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>pop3 or imap4　※クロスバージョンの時設定されます</summary>
        Private myServerType As String
        ''' <summary>
        ''' MailReceive + get/set
        ''' </summary>
        Public Property ServerType() As String
            Get
                ServerType = myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        ''' <summary>MailReceive ServerAddress + get/set</summary>
        Private myServerAddress As String
        ''' <summary>
        ''' MailReceive ServerAddress + get/set
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                ServerAddress = myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>MailReceive PortNo + get/set</summary>
        Private myPortNo As String
        ''' <summary>
        ''' MailReceive PortNo + get/set
        ''' </summary>
        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>MailReceive User + get/set</summary>
        Private myUser As String
        ''' <summary>
        ''' MailReceive User + get/set
        ''' </summary>
        Public Property User() As String
            Get
                User = myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>MailReceive Password + get/set</summary>
        Private myPassword As String
        ''' <summary>
        ''' MailReceive Password + get/set
        ''' </summary>
        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>受信間隔。ReceiveMode_XX secの定数で設定します。</summary>
        Private myTimeOut As String

        '受信間隔の定数
        Public Const ReceiveMode_30sec As String = "30"
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' MailReceive TimeOut + get/set
        ''' </summary>
        Public Property TimeOut() As String
            Get
                TimeOut = myTimeOut
            End Get
            Set(ByVal Value As String)
                ' The setter stores any text unchanged; nothing here restricts it to the ten
                ' ReceiveMode values, which run from "30" to "300" in steps of 30.
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>APOP認証を有効にするか。IsApopで設定してください</summary>
        Private myApop As String

        ''' <summary>
        ''' MailReceive Apop + get/set
        ''' </summary>
        Public Property Apop() As String
            Get
                Apop = myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property

        ''' <summary>SSL/TSLを有効にするか。IsUserSslTslを設定してください</summary>
        Private myUserSslTsl As String
        ''' <summary>
        ''' MailReceive UserSslTsl + get/set
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                UserSslTsl = myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        ''' <summary>SSL証明書の検証設定。VerificationStrengthを設定してください。</summary>
        Private myVerificationStrength As Parameter.CVerificationStrength
        ''' <summary>
        ''' The nested verification settings object is created by the constructor and passed through
        ''' its own Copy and Equals methods.
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                VerificationStrength = myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>MailReceive SslTslPortNo + get/set</summary>
        Private mySslTslPortNo As String
        ''' <summary>
        ''' MailReceive SslTslPortNo + get/set
        ''' </summary>
        Public Property SslTslPortNo() As String
            Get
                SslTslPortNo = mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>認証用パスワードを設定するか。IsPasswordEnableを設定してください。</summary>
        Private myPasswordEnable As String
        ''' <summary>
        ''' MailReceive PasswordEnable + get/set
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                PasswordEnable = myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>MDN送信の有無。IsMdnResultを設定してください。</summary>
        Private myMdnResult As String

        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' MailReceive MdnResult + get/set
        ''' </summary>
        Public Property MdnResult() As String
            Get
                MdnResult = myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property

        '自動受信時のメール削除判定
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck

        ''' <summary>
        ''' The nested auto-receive deletion settings object is created by the constructor, and Copy
        ''' and Equals go through its own methods.
        ''' </summary>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                AutoReceiveCheck = myAutoReceiveCheck
            End Get
            Set(ByVal Value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property

        '受信したメールを印刷するか
        Private myMailReceivePrint As Parameter.CMailReceivePrint

        ''' <summary>
        ''' The nested print settings object follows the same pattern: the constructor creates it,
        ''' and Copy and Equals call its methods.
        ''' </summary>
        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Get
                MailReceivePrint = myMailReceivePrint
            End Get
            Set(ByVal Value As Parameter.CMailReceivePrint)
                myMailReceivePrint = Value
            End Set
        End Property

        'MdnResult
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' IsMdnResult writes these two spellings, and its getter treats only text equal to "On" as
        ''' true.
        ''' </summary>
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every field gets a non-Nothing value here, because Copy and Equals call methods on
            ' each field and would throw NullReferenceException on Nothing.
            myEnable = "False"
            myServerType = ""
            myServerAddress = ""
            myPortNo = ""
            myUser = ""
            myPassword = ""
            ' The receive interval starts at the shortest listed value, "30".
            myTimeOut = ReceiveMode_30sec
            ' A Boolean is assigned to a String field here; VB's implicit conversion stores the
            ' text "False", which is the same text IsApop writes. The same happens for UserSslTsl
            ' and PasswordEnable.
            myApop = False
            myUserSslTsl = False
            ' The nested objects are created now so that deserialization, Copy and Equals never
            ' meet Nothing in these fields.
            myVerificationStrength = New Parameter.CVerificationStrength
            mySslTslPortNo = ""
            myPasswordEnable = False
            ' The MDN reply starts on, so IsMdnResult reads True on a new object.
            myMdnResult = MdnResult_On
            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck
            myMailReceivePrint = New Parameter.CMailReceivePrint
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CMailReceive
            ' Creates a fresh instance through the constructor and then overwrites all fifteen
            ' fields. The three nested objects go through their own Copy methods, while strings
            ' are assigned directly because .NET strings are immutable.
            Dim tmp As New CMailReceive
            With tmp
                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
                .Password = Password
                .TimeOut = TimeOut
                .Apop = Apop
                .UserSslTsl = UserSslTsl
                .VerificationStrength = VerificationStrength.Copy()
                .SslTslPortNo = SslTslPortNo
                ' PasswordEnable carries XmlIgnore, so it is not written to XML, yet it is still
                ' copied here and compared in Equals. After an XML round trip it holds the
                ' constructor's "False" whatever it was before.
                .PasswordEnable = PasswordEnable
                .MdnResult = MdnResult
                .AutoReceiveCheck = AutoReceiveCheck.Copy()
                .MailReceivePrint = MailReceivePrint.Copy()
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' メール受信(メール受信)の比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Compares the fields in declaration order and returns False at the first mismatch.
            ' Strings use ordinal String.Equals, so "false" and "False" differ even though
            ' IsEnable would read both as False. A Nothing argument throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ServerType.Equals(.ServerType) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If Apop.Equals(.Apop) = False Then Return False
                If UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If PasswordEnable.Equals(.PasswordEnable) = False Then Return False
                If MdnResult.Equals(.MdnResult) = False Then Return False
                If AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
                If MailReceivePrint.Equals(.MailReceivePrint) = False Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType from String to Boolean accepts "True" or "False" text in any case; an
                ' empty string, or text such as "On", throws InvalidCastException. Enable must
                ' therefore keep Boolean-style text.
                IsEnable = CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Converting a Boolean with CType gives "True" or "False", so the stored text
                ' stays readable by the getter.
                myEnable = CType(Value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' This is the same conversion as IsEnable, so a UserSslTsl value loaded from XML
                ' must be "True" or "False" text for this getter to succeed.
                IsUserSslTsl = CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CType(Value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' The constructor stores "False", so this reads False on a new object; Apop text
                ' loaded from XML must be Boolean-style or this getter throws.
                IsApop = CType(myApop, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myApop = CType(Value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' PasswordEnable is never read from XML, so after deserialization this reads the
                ' constructor's "False".
                IsPasswordEnable = CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CType(Value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Only text equal to "On" reads True; "Off", an empty string or any other text
                ' reads False. Unlike the CType-based flags above, unexpected text never throws
                ' here.
                If myMdnResult = MdnResult_On Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two MdnResult constants, never "True" or
                ' "False".
                If Value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' 受信設定(SMTP受信)クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        ''' <summary>受信設定(SMTP受信)をonにするか。IsEnableで設定してください</summary>
        Private myEnable As String
        ''' <summary>
        ''' MailReceiveSmtp + get/set
        ''' </summary>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>UserSslTsl + get/set</summary>
        Private mySslType As String

        'UserSslTslの定数
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' UserSslTsl + get/set
        ''' </summary>
        Public Property SslType() As String
            Get
                SslType = mySslType
            End Get
            Set(ByVal Value As String)
                ' Stores any text unchanged. The SslType_ constants are the values this class
                ' itself uses, and SslType_Off also serves as the "Off" text for IsEnable and
                ' IsDsnResult.
                mySslType = Value
            End Set
        End Property

        ''' <summary>MailReceiveSmtp PortNo + get/set</summary>
        Private myPortNo As String
        ''' <summary>
        ''' MailReceiveSmtp PortNo + get/set
        ''' </summary>
        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>MailReceiveSmtp SSL PortNo + get/set</summary>
        Private mySslPortNo As String
        ''' <summary>
        ''' MailReceiveSmtp SslPortNo + get/set
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                SslPortNo = mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>MailReceiveSmtpのタイムアウト設定。[秒]</summary>
        Private myTimeOut As String
        ''' <summary>
        ''' MailReceiveSmtp TimeOut + get/set
        ''' </summary>
        Public Property TimeOut() As String
            Get
                TimeOut = myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>認証設定。MailReceiveSmtpAuthenticationにすべて値を設定してください。</summary>
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                MailReceiveSmtpAuthentication = myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        ''' <summary>ドメインアドレスチェック。DomainFilterにすべて値を設定してください。</summary>
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                DomainFilter = myDomainFilter
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property

        ''' <summary>DSNの通知。IsDsnResultにて設定してください。</summary>
        Private myDsnResult As String

        ''' <summary>
        ''' MailReceive DsnResult + get/set
        ''' </summary>
        Public Property DsnResult() As String
            Get
                DsnResult = myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property

        ''' <summary>最大並列接続数。不明場合は"0"を設定してください。それ以外は"1"〜"30"</summary>
        Private myMaxConnectCount As String

        ''' <summary>
        ''' MailReceive MaxConnectCount + get/set
        ''' </summary>
        Public Property MaxConnectCount() As String
            Get
                MaxConnectCount = myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable starts as "False", but IsEnable's setter writes "On" or "Off", so this field
            ' can hold either vocabulary. The getter reads both "False" and "Off" as disabled, but
            ' Equals compares raw text, so a new object and one after IsEnable = False compare
            ' unequal.
            myEnable = "False"
            mySslType = SslType_Off
            myPortNo = "25"
            mySslPortNo = "465"
            ' The timeout default of "300" is stored as text, like the port defaults above it.
            myTimeOut = "300"
            ' Both nested settings objects are created here so that Copy and Equals can call into
            ' them without meeting Nothing.
            myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
            myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter
            myDsnResult = "On"
            ' MaxConnectCount starts at "1", inside the range given in the field comment; nothing
            ' in this class checks that range.
            myMaxConnectCount = "1"
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            ' Creates a fresh instance and overwrites all nine fields. The authentication and
            ' domain-filter objects go through their own Copy methods, while strings are assigned
            ' directly.
            Dim tmp As New CMailReceiveSmtp
            With tmp
                .Enable = Enable
                .SslType = SslType
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .TimeOut = TimeOut
                .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy
                .DomainFilter = DomainFilter.Copy
                .DsnResult = DsnResult
                .MaxConnectCount = MaxConnectCount
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Returns False at the first differing field, using ordinal String.Equals for text and
            ' the nested objects' own Equals. A Nothing argument throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If SslType.Equals(.SslType) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If SslPortNo.Equals(.SslPortNo) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
                If DomainFilter.Equals(.DomainFilter) = False Then Return False
                If DsnResult.Equals(.DsnResult) = False Then Return False
                If MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reads "Off" and "False" as disabled, and any other text, including "", "True" or
                ' "On", as enabled. Unlike CMailReceive.IsEnable, this never throws on unknown
                ' text.
                If myEnable = SslType_Off OrElse myEnable = "False" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" or "Off" rather than "True" or "False". For example, setting True
                ' and then reading Enable gives "On".
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only "Off" reads False. The constructor's "On", an empty string or any other
                ' text all read True, which is the opposite default from IsMdnResult, where only
                ' "On" counts as True.
                If myDsnResult = SslType_Off Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Like IsEnable, this writes "On" or "Off", reusing the SslType_Off text for the
                ' off state.
                If Value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class

End Namespace
