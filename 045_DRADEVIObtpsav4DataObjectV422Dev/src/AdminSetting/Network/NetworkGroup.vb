' Holds the administrator mail settings as objects that XmlSerializer can read and write: one
' class for receiving mail with APOP and SSL/TLS options, one for receiving mail over SMTP, and
' one for sending mail. Most switches are kept as strings such as "True"/"False" or "On"/"Off", so
' the XML carries them as text. The Is-prefixed Boolean properties are marked XmlIgnore and
' convert to and from the same backing fields. Each class offers Copy, which clones it field by
' field, and Equals, which compares it field by field. Nested Parameter objects are handled by
' their own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace AdminSetting.Network

#Region "Mail"
    ''' <summary>
    ''' 受信設定を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

#Region "Constantes"
        ''' <summary>
        ''' Receive timeout choices in seconds, kept as text. TimeOut defaults to ReceiveMode_30sec,
        ''' but its setter stores any string, so these constants only list the offered values and
        ''' nothing here enforces them.
        ''' </summary>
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
        ''' Stored forms of ReplayMdn that only IsReplayMdn uses. The ReplayMdn string property
        ''' itself goes to and from XML unchanged.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        ''' <summary>
        ''' MDN要求応答定数
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' IsMdnResult writes "Off" when set to False. Any stored value other than exactly "On"
        ''' reads back as False.
        ''' </summary>
        Private Const MdnResult_Off As String = "Off"
#End Region
        ''' <summary>
        ''' メール受信
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Enable defaults to "False". IsEnable reads it with CBool, so it has to stay text that
        ''' CBool can parse, such as "True" or "False". Text like "On" makes IsEnable throw
        ''' InvalidCastException.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Private myServerType As String = ""
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property
        ''' <summary>
        ''' サーバ（アドレス?)
        ''' </summary>
        Private myServerAddress As String = ""
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        ''' <summary>
        ''' ポート
        ''' </summary>
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        Private myUser As String = ""
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        ''' <summary>
        ''' パスワード
        ''' </summary>
        Private myPassword As String = ""
        ''' <summary>
        ''' The password is kept exactly as assigned and is serialized like any other string
        ''' property. Copy and Equals treat it like the other text fields.
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>
        ''' 自動受信
        ''' </summary>
        Private myAutoReceive As String = True
        ''' <summary>
        ''' The backing field is initialised from the Boolean True, which VB converts implicitly to
        ''' the string "True". AutoReceive therefore reads "True" and IsAutoReceive reads True until
        ''' changed.
        ''' </summary>
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal value As String)
                myAutoReceive = value
            End Set
        End Property
        ''' <summary>
        ''' Polling間隔
        ''' </summary>
        Private myPollingInterval As String = "15"
        ''' <summary>
        ''' PollingInterval defaults to "15" and has no constant list. It stays text and is never
        ''' parsed in this class.
        ''' </summary>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal value As String)
                myPollingInterval = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike Enable or Apop, ReplayMdn uses the "On"/"Off" pair rather than "True"/"False".
        ''' The default "Off" makes IsReplayMdn False on a new object.
        ''' </summary>
        Private myReplayMdn As String = "Off"
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal value As String)
                myReplayMdn = value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>
        ''' The default "30" comes from ReceiveMode_30sec. CMailSend defaults its own timeout to
        ''' "60" instead.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' Apopを使う?
        ''' </summary>
        Private myApop As String = False
        ''' <summary>
        ''' The field is set from the Boolean False, which becomes the string "False", so CBool in
        ''' IsApop reads it back as False.
        ''' </summary>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property
        ''' <summary>
        ''' SSL/TLSを使用
        ''' </summary>
        Private myUserSslTsl As String = False
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>
        ''' サーバ証明書の検証レベル
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' VerificationStrength is a nested object created with each instance. Copy and Equals call
        ''' its own Copy and Equals, so if a setter stores Nothing here, both methods throw
        ''' NullReferenceException.
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' SSL/POP3 ポート番号
        ''' </summary>
        Private mySslTslPortNo As String = ""
        ''' <summary>
        ''' The SSL/TLS port is kept apart from PortNo and defaults to empty. This class never
        ''' chooses between the two ports based on UserSslTsl.
        ''' </summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' パスワード暗号化
        ''' </summary>
        Private myPasswordEnable As String = False
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' MDN要求応答
        ''' </summary>
        Private myMdnResult As String = "On"
        ''' <summary>
        ''' MdnResult defaults to "On", the opposite of ReplayMdn's "Off". A fresh object therefore
        ''' reports IsMdnResult True and IsReplayMdn False.
        ''' </summary>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property
        ''' <summary>
        ''' 受信時のアドレス帳との照合
        ''' </summary>
        Private myAutoReceiveCheck As New Parameter.CAutoReceiveCheck
        ''' <summary>
        ''' This nested address-book check object must also be non-Nothing whenever Copy or Equals
        ''' runs, because both call methods on it.
        ''' </summary>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance and assigns each property in turn. Strings are immutable, so plain
        ''' assignment is enough for them. The two nested objects go through their own Copy instead
        ''' of having their references handed over. A property added to the class must also be added
        ''' here and in Equals, or clones and comparisons will ignore it.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim objInfo As New CMailReceive()
            With objInfo
                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
                .Password = Password
                .AutoReceive = AutoReceive
                .PollingInterval = PollingInterval
                .ReplayMdn = ReplayMdn
                .TimeOut = TimeOut
                .Apop = Apop
                .UserSslTsl = UserSslTsl
                .VerificationStrength = VerificationStrength.Copy
                .SslTslPortNo = SslTslPortNo
                .PasswordEnable = PasswordEnable
                .MdnResult = MdnResult
                .AutoReceiveCheck = AutoReceiveCheck.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the properties in order with String.Equals, which is ordinal and case-sensitive,
        ''' and returns False at the first mismatch; for example "True" versus "true" fails. objInfo
        ''' and this object's own strings must not be Nothing, since methods are called on them, but
        ''' a Nothing on objInfo's side simply gives False. This overloads rather than overrides
        ''' Object.Equals, so a call through an Object-typed variable does not reach it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not ServerType.Equals(.ServerType) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not User.Equals(.User) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not AutoReceive.Equals(.AutoReceive) Then Return False
                If Not PollingInterval.Equals(.PollingInterval) Then Return False
                If Not ReplayMdn.Equals(.ReplayMdn) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not Apop.Equals(.Apop) Then Return False
                If Not UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not MdnResult.Equals(.MdnResult) Then Return False
                If Not AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
            End With
            Return True
        End Function

#Region "With 'Is' prefix"
        ''' <summary>
        ''' 使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text. Other text
                ' throws.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", the same text
                ' Enable exposes to XML. Enable and IsEnable therefore stay in step.
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' SSL/TLSを使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same pattern as IsEnable: CBool on read, implicit Boolean-to-text on write,
                ' sharing the field behind UserSslTsl.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>
        ''' APOPを使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Shares the field behind Apop. After any write through this property, Apop holds
                ' "True" or "False".
                Return CBool(myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = value
            End Set
        End Property
        ''' <summary>
        ''' 自動受信を使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                ' Reads and writes the same field as AutoReceive, so the field's default of "True"
                ' makes this True on a new object.
                Return CBool(myAutoReceive)
            End Get
            Set(ByVal value As Boolean)
                myAutoReceive = value
            End Set
        End Property
        ''' <summary>
        ''' パスワード暗号化を使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Shares the field behind PasswordEnable. This class only stores the flag and does
                ' nothing with the password itself.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' MDN要求応答を使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReplayMdn() As Boolean
            Get
                ' Only the exact text "On" counts as True. "Off", an empty string or "True" all
                ' read as False.
                If myReplayMdn = ReplayMdn_On Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so once IsReplayMdn has been assigned,
                ' ReplayMdn is "On" or "Off".
                If value Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property
        ''' <summary>
        ''' MDN要求応答
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Mirrors IsReplayMdn for the MdnResult field: exactly "On" is True and anything
                ' else is False.
                If myMdnResult = MdnResult_On Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes the MdnResult_On or MdnResult_Off constant, replacing whatever text had
                ' been stored.
                If value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
#End Region

    End Class
    ''' <summary>
    ''' (SMTP)受信設定を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
#Region "Constantes"

        ''' <summary>
        ''' The three values offered for SslType. The "Off" literal is also reused by IsEnable and
        ''' IsDsnResult below as their disabled marker.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"


#End Region

        ''' <summary>
        ''' SMTP受信
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults to "False", but IsEnable writes "On" or "Off". This field can therefore hold
        ''' either pair of words, and code reading Enable directly has to expect both.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' セキュア接続設定
        ''' </summary>
        Private mySslType As String = SslType_Off
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property
        ''' <summary>
        ''' ポート(TCP)番号
        ''' </summary>
        Private myPortNo As String = "25"
        ''' <summary>
        ''' The defaults 25 and 465 are kept as text in separate fields. Nothing in this class
        ''' checks them against SslType.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' ポート(SSL)番号
        ''' </summary>
        Private mySslPortNo As String = "465"
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        Private myTimeOut As String = "300"
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' SMTP受信でユーザー認証後にメール送信
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As New Parameter.CMailReceiveSmtpAuthentication
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property
        ''' <summary>
        ''' ドメインフィルタ
        ''' </summary>
        Private myDomainFilter As New Parameter.CMailReceiveSmtpDomainFilter
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property
        ''' <summary>
        ''' DSN応答
        ''' </summary>
        Private myDsnResult As String = "On"
        ''' <summary>
        ''' Defaults to "On". IsDsnResult counts only "Off" as disabled.
        ''' </summary>
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property
        ''' <summary>
        ''' 接続数 1-10 default=1
        ''' </summary>
        Private myMaxConnectCount As String = "1"
        ''' <summary>
        ''' The range 1-10 is only noted in the comment above. The setter stores any text unchecked.
        ''' </summary>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' Clones like CMailReceive.Copy. The authentication and domain-filter objects go through
        ''' their own Copy, so neither may be Nothing.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim objInfo As New CMailReceiveSmtp()
            With objInfo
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Same rules as CMailReceive.Equals: ordinal, case-sensitive string comparisons, the first
        ''' mismatch returns False, and nested objects are compared through their own Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not SslType.Equals(.SslType) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not MailReceiveSmtpAuthentication.Equals( _
                    .MailReceiveSmtpAuthentication) Then Return False
                If Not DomainFilter.Equals(.DomainFilter) Then Return False
                If Not DsnResult.Equals(.DsnResult) Then Return False
                If Not MaxConnectCount.Equals(.MaxConnectCount) Then Return False
            End With
            Return True
        End Function

#Region "With 'Is' prefix"
        ''' <summary>
        ''' 使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Treats "Off" and "False" as disabled and any other text as enabled, including
                ' "On", "True" and an empty string. Example: the default "False" gives False;
                ' after IsEnable = True the field holds "On" and gives True; setting it False then
                ' stores "Off", not the original "False".
                If myEnable = SslType_Off OrElse myEnable = "False" Then Return False
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "On" or "Off", never "True"/"False", so after this runs Enable
                ' no longer matches the default's wording.
                If value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property
        ''' <summary>
        ''' DSN応答
        ''' </summary>
        <XmlIgnore()> _
         Public Property IsDsnResult() As Boolean
            Get
                ' Only "Off" counts as disabled here; unlike IsEnable, "False" is not checked. For
                ' example, DsnResult = "False" gives IsDsnResult True.
                If myDsnResult = SslType_Off Then Return False
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or the SslType_Off text "Off", so afterwards DsnResult always holds
                ' one of these two.
                If value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' XmlType gives this class the serialized type name MailSend.
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
#Region "Constant"
        ''' <summary>
        ''' Values for EncryptionSetting. EnableEncryption treats every value except
        ''' ENCRYPTIONTYPE_OFF as encrypted.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"
        ''' Timeout
        Public Const SendMode_30sec As String = "30"
        ''' <summary>
        ''' Send timeout choices in seconds, kept as text. They mirror the receive list, but TimeOut
        ''' here defaults to SendMode_60sec, and the setter does not check against the list.
        ''' </summary>
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"
#End Region


        ''' <summary>
        ''' メール送信
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' スキャンデータをメールで送信
        ''' </summary>
        Private myScanSending As String = False
        ''' <summary>
        ''' The field is initialised from the Boolean False, giving the text "False" that CBool in
        ''' IsScanSending reads back.
        ''' </summary>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal value As String)
                myScanSending = value
            End Set
        End Property
        ''' <summary>
        ''' サーバ
        ''' </summary>
        Private myServerAddress As String = ""
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        ''' <summary>
        ''' ポート
        ''' </summary>
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' 送信者アドレス
        ''' </summary>
        Private myFrom As String = ""
        ''' <summary>
        ''' The From and ReplyTo addresses are stored as given. This class does no format check on
        ''' them.
        ''' </summary>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal value As String)
                myFrom = value
            End Set
        End Property
        ''' <summary>
        ''' 返信先アドレス
        ''' </summary>
        Private myReplyTo As String = ""
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal value As String)
                myReplyTo = value
            End Set
        End Property
        ''' <summary>
        ''' 検証レベル
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化タイプ
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        ''' <summary>
        ''' Defaults to ENCRYPTIONTYPE_OFF, so EnableEncryption reads False on a new object.
        ''' </summary>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal value As String)
                myEncryptionSetting = value
            End Set
        End Property
        ''' <summary>
        ''' ポート(ssl/tls)
        ''' </summary>
        Private mySslTslPortNo As String = ""
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' Usage Notification & StatusNotify
        ''' </summary>
        Private myStatusNotify As String = False
        ''' <summary>
        ''' Like the other flags, this is set from a Boolean literal and so holds "False" until
        ''' changed. IsStatusNotify reads it with CBool.
        ''' </summary>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As String)
                myStatusNotify = value
            End Set
        End Property
        ''' <summary>
        ''' Usage Notification & TotalCounterNotify
        ''' </summary>
        Private myTotalCounterNotify As String = False
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property
        ''' <summary>
        ''' MDN
        ''' </summary>
        Private myMdn As New Parameter.CMdn
        ''' <summary>
        ''' The nested MDN settings are created with each instance and handled by their own Copy and
        ''' Equals, so they must not be Nothing.
        ''' </summary>
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal value As Parameter.CMdn)
                myMdn = value
            End Set
        End Property
        Private myAuthentication As New Parameter.CMailSendAuthentication
        ''' <summary>
        ''' XmlElement fixes the element name as "Authentication" independently of the property
        ''' name.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal value As Parameter.CMailSendAuthentication)
                myAuthentication = value
            End Set
        End Property
        ''' <summary>
        ''' Timeout
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        ''' <summary>
        ''' Defaults to "60" through SendMode_60sec, unlike the receive side's "30".
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' メール送信先主導制限
        ''' </summary>
        Private myServerLimit As New Parameter.CServerLimit
        ''' <summary>
        ''' ServerLimit and BinaryDivision are nested objects copied and compared through their own
        ''' methods, so neither may be set to Nothing.
        ''' </summary>
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal value As Parameter.CServerLimit)
                myServerLimit = value
            End Set
        End Property
        ''' <summary>
        ''' バイナリ分割
        ''' </summary>
        Private myBinaryDivision As New Parameter.CBinaryDivision
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal value As Parameter.CBinaryDivision)
                myBinaryDivision = value
            End Set
        End Property

        ''' <summary>
        ''' Clones field by field. The five nested objects (VerificationStrength, Mdn,
        ''' Authentication, ServerLimit and BinaryDivision) each go through their own Copy, and
        ''' strings are assigned directly.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim objInfo As New CMailSend()
            With objInfo
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo
                .VerificationStrength = VerificationStrength.Copy
                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
                .Mdn = Mdn.Copy
                .Authentication = Authentication.Copy
                .TimeOut = TimeOut
                .ServerLimit = ServerLimit.Copy
                .BinaryDivision = BinaryDivision.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares every property in the same order as Copy assigns them, with ordinal,
        ''' case-sensitive string comparison. It returns False at the first difference, and this
        ''' object's own strings and nested objects must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not ScanSending.Equals(.ScanSending) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not From.Equals(.From) Then Return False
                If Not ReplyTo.Equals(.ReplyTo) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not EncryptionSetting.Equals(.EncryptionSetting) Then Return False
                If Not SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not StatusNotify.Equals(.StatusNotify) Then Return False
                If Not TotalCounterNotify.Equals(.TotalCounterNotify) Then Return False
                If Not Mdn.Equals(.Mdn) Then Return False
                If Not Authentication.Equals(.Authentication) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not ServerLimit.Equals(.ServerLimit) Then Return False
                If Not BinaryDivision.Equals(.BinaryDivision) Then Return False
            End With
            Return True
        End Function

#Region "With 'Is' prefix"

        ''' <summary>
        ''' 使用する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on the Enable text: "True" or "False" parse, and other words throw. The
                ' setter stores the Boolean as "True" or "False".
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' スキャン送信
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(myScanSending)
            End Get
            Set(ByVal value As Boolean)
                myScanSending = value
            End Set
        End Property
        ''' <summary>
        ''' 通知が可能
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Reads the field behind StatusNotify with CBool. Writing stores "True" or "False"
                ' in that same field.
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = value
            End Set
        End Property
        ''' <summary>
        ''' 通知が可能
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Same pattern as IsStatusNotify for the total-counter field.
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = value
            End Set
        End Property

        ''' <summary>
        ''' Reads False only when EncryptionSetting is exactly "Off". Setting False forces "Off";
        ''' setting True changes nothing. For example, from "Off", assigning True leaves "Off" and
        ''' the property still reads False, while from "StartTls" it stays "StartTls". The type has
        ''' to be chosen through EncryptionSetting. There is no XmlIgnore here, so XmlSerializer
        ''' writes and reads this Boolean as an element too.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then Return False
                Return True
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property


#End Region

    End Class
#End Region

End Namespace
