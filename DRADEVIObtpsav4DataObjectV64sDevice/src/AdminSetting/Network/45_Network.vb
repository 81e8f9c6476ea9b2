' Holds groups of device network settings as XML-serializable data objects, covering mail sending,
' internet fax, time server, an open API, raw ports, single sign-on, Slp and per-address S/MIME
' certificates. Each class keeps its values in private fields, mostly as text, and exposes them
' through read/write properties that XmlSerializer reads and writes. Each class also offers Copy,
' which builds a new instance and assigns each stored value, and a typed Equals, which compares
' the values in order and stops at the first difference. On/off flags are stored as text and some
' have Boolean Is* views marked XmlIgnore, so only the text form appears in XML. Option Strict Off
' is what lets String fields take Boolean values and lets those Is* getters turn text back into
' Boolean implicitly.
Option Strict Off
Option Explicit On

Imports System

Namespace AdminSetting.Network
''' <summary>
''' Settings for sending mail over SMTP: server address, ports, sender and reply addresses,
''' encryption type, notification flags, timeout and load-reduction mode as text, plus five nested
''' parameter objects. The XmlType attribute makes serialized data use the type name MailSend rather
''' than the class name.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="MailSend")> Public Class CMailSend

#Region "Constant definition"

    'SMIME設定
    Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
    Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
    ''' <summary>
    ''' ENCRYPTIONTYPE_OFF is the field's default and the only value EnableEncryption reads as
    ''' False, so an empty or unknown text counts as encryption on.
    ''' </summary>
    Public Const ENCRYPTIONTYPE_OFF As String = "Off"

    'タイムアウト(秒)
    Public Const SendMode_30sec As String = "30"
    ''' <summary>
    ''' Default for TimeOut. The constants run from 30 to 300 seconds in steps of 30, stored as
    ''' text, e.g. "120" for two minutes; the TimeOut setter accepts any text, so nothing here
    ''' limits the field to this list.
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

    'SMTPサーバ負荷軽減設定
    Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
    Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
    Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
    Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
    ''' <summary>
    ''' SMTPServerLoadReductionSetting holds one of these five texts and starts at
    ''' ServerSendAfterBinaryDivision; ServerLimit and BinaryDivision are stored, copied and
    ''' compared whichever mode is chosen.
    ''' </summary>
    Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"

#End Region

    '使用設定
    Private myEnable As String = "False"
    '一般ファイルの送信
    Private myScanSending As String = False

    'SMTPサーバーアドレス
    Private myServerAddress As String = ""
    'SMTPポート番号
    Private myPortNo As String = ""
    'From
    Private myFrom As String = ""
    '相手への返信アドレス
    Private myReplyTo As String = ""
    'メールアドレス照合強度
    Private myVerificationStrength As New Parameter.CVerificationStrength
    'S/Mime設定
    Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
    'SSL/TLS設定　ポート番号
    Private mySslTslPortNo As String = ""
    'ステータス通知
    Private myStatusNotify As String = False
    '総枚数通知
    Private myTotalCounterNotify As String = False
    'メール通知先
    '1. Disposition Notification To
    '2. Return Recepient Path To
    '3. Delivery Status Notify To
    Private myMdn As New Parameter.CMdn
    '認証方式
    Private myAuthentication As New Parameter.CMailSendAuthentication
    'タイムアウト
    Private myTimeOut As String = SendMode_60sec
    'SMTPサーバ負荷軽減設定
    Private mySMTPServerLoadReductionSetting As String = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
    '容量制限
    Private myServerLimit As New Parameter.CServerLimit
    '二分割して転送
    Private myBinaryDivision As New Parameter.CBinaryDivision

    ''' <summary>Enable動作中 </summary>
    Public Property Enable() As String
        Get
            ' Text form of the use flag, the form written to XML; IsEnable reads and writes the
            ' same field as a Boolean, so the two views cannot drift apart.
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>Scan Sending</summary>
    Public Property ScanSending() As String
        Get
            ' Starts as "False": the field is declared with the Boolean False, which Option Strict
            ' Off converts to that text. IsScanSending shares this field.
            Return myScanSending
        End Get
        Set(ByVal Value As String)
            myScanSending = Value
        End Set
    End Property

    ''' <summary>SMTPサーバーアドレス</summary>
    Public Property ServerAddress() As String
        Get
            Return myServerAddress
        End Get
        Set(ByVal Value As String)
            myServerAddress = Value
        End Set
    End Property

    ''' <summary>SMTPポート番号</summary>
    Public Property PortNo() As String
        Get
            ' Port numbers are kept as text and compared as strings, so Equals treats "25" and
            ' "025" as different settings.
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property

    ''' <summary>From</summary>
    Public Property From() As String
        Get
            Return myFrom
        End Get
        Set(ByVal Value As String)
            myFrom = Value
        End Set
    End Property

    ''' <summary>相手への返信アドレス</summary>
    Public Property ReplyTo() As String
        Get
            Return myReplyTo
        End Get
        Set(ByVal Value As String)
            myReplyTo = Value
        End Set
    End Property

    ''' <summary>メールアドレス照合強度</summary>
    Public Property VerificationStrength() As Parameter.CVerificationStrength
        Get
            ' Returns the stored nested object itself; to work on a separate instance, take Copy
            ' of the whole setting, which passes this object through its own Copy method.
            Return myVerificationStrength
        End Get
        Set(ByVal Value As Parameter.CVerificationStrength)
            myVerificationStrength = Value
        End Set
    End Property

    ''' <summary>暗号化設定</summary>
    Public Property EncryptionSetting() As String
        Get
            ' Returns the stored text unchanged; EnableEncryption is the Boolean view derived from
            ' it.
            Return myEncryptionSetting
        End Get
        Set(ByVal Value As String)
            myEncryptionSetting = Value
        End Set
    End Property

    ''' <summary>ポート番号</summary>
    Public Property SslTslPortNo() As String
        Get
            Return mySslTslPortNo
        End Get
        Set(ByVal Value As String)
            ' Kept apart from PortNo so the plain and SSL/TLS ports are set independently; both
            ' are copied and compared.
            mySslTslPortNo = Value
        End Set
    End Property

    ''' <summary>ステータス通知</summary>
    Public Property StatusNotify() As String
        Get
            Return myStatusNotify
        End Get
        Set(ByVal Value As String)
            ' Any text is accepted here, but IsStatusNotify converts it to Boolean, so only text
            ' VB can convert, such as "True", "False" or a number, reads back through that view
            ' without an exception.
            myStatusNotify = Value
        End Set
    End Property

    ''' <summary>総枚数通知</summary>
    Public Property TotalCounterNotify() As String
        Get
            Return myTotalCounterNotify
        End Get
        Set(ByVal Value As String)
            myTotalCounterNotify = Value
        End Set
    End Property

    ''' <summary>メール通知先</summary>
    Public Property Mdn() As Parameter.CMdn
        Get
            Return myMdn
        End Get
        Set(ByVal Value As Parameter.CMdn)
            myMdn = Value
        End Set
    End Property

    ''' <summary>認証方式</summary>
    <System.Xml.Serialization.XmlElement(ElementName:="Authentication")> _
    Public Property Authentication() As Parameter.CMailSendAuthentication
        Get
            ' The XmlElement attribute above pins the element name to Authentication, so renaming
            ' the property would not change the XML.
            Return myAuthentication
        End Get
        Set(ByVal Value As Parameter.CMailSendAuthentication)
            myAuthentication = Value
        End Set
    End Property

    ''' <summary>タイムアウト</summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>SMTPサーバ負荷軽減設定</summary>
    Public Property SMTPServerLoadReductionSetting() As String
        Get
            Return mySMTPServerLoadReductionSetting
        End Get
        Set(ByVal Value As String)
            mySMTPServerLoadReductionSetting = Value
        End Set
    End Property

    ''' <summary>容量制限</summary>
    Public Property ServerLimit() As Parameter.CServerLimit
        Get
            ' Nested capacity-limit settings; Copy and Equals go through CServerLimit's own Copy
            ' and Equals methods.
            Return myServerLimit
        End Get
        Set(ByVal Value As Parameter.CServerLimit)
            myServerLimit = Value
        End Set
    End Property

    ''' <summary>二分割して転送</summary>
    Public Property BinaryDivision() As Parameter.CBinaryDivision
        Get
            Return myBinaryDivision
        End Get
        Set(ByVal Value As Parameter.CBinaryDivision)
            myBinaryDivision = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CMailSend
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CMailSend
        ' Builds the copy through the public setters in declaration order; text values are
        ' assigned directly, which is enough because .NET strings are immutable, while the five
        ' nested parameter objects go through their own Copy methods.
        Dim objInfo As New CMailSend

        With objInfo
            .Enable = Me.Enable
            .ScanSending = Me.ScanSending
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
            .From = Me.From
            .ReplyTo = Me.ReplyTo
            ' If VerificationStrength was set to Nothing, calling Copy on it here raises
            ' NullReferenceException; the same holds for the other four nested objects below.
            .VerificationStrength = Me.VerificationStrength.Copy
            .EncryptionSetting = Me.EncryptionSetting
            .SslTslPortNo = Me.SslTslPortNo
            .StatusNotify = Me.StatusNotify
            .TotalCounterNotify = Me.TotalCounterNotify
            .Mdn = Me.Mdn.Copy
            .Authentication = Me.Authentication.Copy
            .TimeOut = Me.TimeOut
            .SMTPServerLoadReductionSetting = Me.SMTPServerLoadReductionSetting
            .ServerLimit = Me.ServerLimit.Copy
            .BinaryDivision = Me.BinaryDivision.Copy
        End With

        ' The new instance starts with the constructor's defaults, but each one is overwritten
        ' above, so none of them reaches the result.
        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CMailSend
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CMailSend) As Boolean

        ' Compares in declaration order and returns False at the first difference. Text uses
        ' String.Equals, which is ordinal and case sensitive, so an Enable of "True" against
        ' "true" gives False. objInfo must not be Nothing, and neither may this instance's
        ' properties, or the first call on them throws.
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then Return (False)
            If Me.ScanSending.Equals(.ScanSending) = False Then Return (False)
            If Me.ServerAddress.Equals(.ServerAddress) = False Then Return (False)
            If Me.PortNo.Equals(.PortNo) = False Then Return (False)
            If Me.From.Equals(.From) = False Then Return (False)
            If Me.ReplyTo.Equals(.ReplyTo) = False Then Return (False)
            ' Nested objects decide equality through their own Equals methods, so what counts as
            ' equal for them is set by the Parameter classes.
            If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return (False)
            If Me.EncryptionSetting.Equals(.EncryptionSetting) = False Then Return (False)
            If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return (False)
            If Me.StatusNotify.Equals(.StatusNotify) = False Then Return (False)
            If Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return (False)
            If Me.Mdn.Equals(.Mdn) = False Then Return (False)
            If Me.Authentication.Equals(.Authentication) = False Then Return (False)
            If Me.TimeOut.Equals(.TimeOut) = False Then Return (False)
            If Me.SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) = False Then Return (False)
            If Me.ServerLimit.Equals(.ServerLimit) = False Then Return (False)
            If Me.BinaryDivision.Equals(.BinaryDivision) = False Then Return (False)
        End With

        Return (True)
    End Function

    '使用設定
    <System.Xml.Serialization.XmlIgnore()> _
   Public Property IsEnable() As Boolean
        Get
            ' Converts the stored text with VB's Boolean conversion: "True" or "False" in any
            ' case, or numeric text such as "0" or "1", convert, while text such as "On" or an
            ' empty string raises InvalidCastException.
            Return (myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores the Boolean as its text, "True" or "False", which Enable and the serialized
            ' XML then show.
            myEnable = Value
        End Set
    End Property
    ''' <summary>Is Scan Sending</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsScanSending() As Boolean
        Get
            ' Same conversion rules as IsEnable; the field starts as "False", so a first read
            ' gives False.
            Return (myScanSending)
        End Get
        Set(ByVal Value As Boolean)
            myScanSending = Value
        End Set
    End Property

    ''' <summary>ステータス通知</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsStatusNotify() As Boolean
        Get
            Return (myStatusNotify)
        End Get
        Set(ByVal Value As Boolean)
            myStatusNotify = Value
        End Set
    End Property

    ''' <summary>総枚数通知</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsTotalCounterNotify() As Boolean
        Get
            Return (myTotalCounterNotify)
        End Get
        Set(ByVal Value As Boolean)
            myTotalCounterNotify = Value
        End Set
    End Property


    ''' <summary>S/Mime設定</summary>
    Public Property EnableEncryption() As Boolean
        Get
            ' Any value except exactly "Off" gives True, so "StartTls", "UserSslTsl" and an empty
            ' string all read as encryption on.
            If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then Return (False)
            Return (True)
        End Get
        Set(ByVal Value As Boolean)
            ' Only False is acted on, resetting the field to ENCRYPTIONTYPE_OFF. True leaves the
            ' current text as it is, so turning encryption on takes setting EncryptionSetting to
            ' UserSslTsl or StartTls. Unlike the Is* properties, this one has no XmlIgnore, so
            ' XmlSerializer also handles it as an element.
            If Value = False Then
                myEncryptionSetting = ENCRYPTIONTYPE_OFF
            End If
        End Set
    End Property
End Class

''' <summary>
''' Groups the internet fax send and receive settings as two nested objects; Copy and Equals only
''' delegate to each one, so neither may be Nothing.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="NetworkFax")> Public Class CNetworkFax

    'SMTP Send設定
    Private mySmtpSend As New Parameter.CSmtpSend

    'SMTP Received設定
    Private mySmtpReceive As New Parameter.CSmtpReceive

    ''' <summary>インターネットFAX送信設定</summary>
    Public Property SmtpSend() As Parameter.CSmtpSend
        Get
            Return mySmtpSend
        End Get
        Set(ByVal Value As Parameter.CSmtpSend)
            mySmtpSend = Value
        End Set
    End Property

    ''' <summary>インターネットFAX受信設定</summary>
    Public Property SmtpReceive() As Parameter.CSmtpReceive
        Get
            Return mySmtpReceive
        End Get
        Set(ByVal Value As Parameter.CSmtpReceive)
            mySmtpReceive = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CNetworkFax
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CNetworkFax
        Dim objInfo As New CNetworkFax

        With objInfo
            ' Each part goes through its own Copy method instead of having its reference assigned
            ' to the new instance.
            .SmtpSend = Me.SmtpSend.Copy
            .SmtpReceive = Me.SmtpReceive.Copy
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CNetworkFax
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

        With objInfo
            ' Returns False as soon as the send settings differ, so the receive settings are
            ' compared only when the send settings match.
            If Me.SmtpSend.Equals(.SmtpSend) = False Then Return (False)
            If Me.SmtpReceive.Equals(.SmtpReceive) = False Then Return (False)
        End With

        Return (True)
    End Function

End Class

''' <summary>
''' Time-server settings. Enable uses "True"/"False" text, while the auto time setting and the IPv6
''' server-address flag use the COMMON_ON/COMMON_OFF text declared here, each with a Boolean Is*
''' view hidden from XML.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="Ntp")> Public Class CNtp

#Region "Constant definition"

    ''' <summary>
    ''' These are the exact texts the Is* getters test for and write; only "On" reads as True.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region

    ''' <summary>
    ''' Kept as "True"/"False" text rather than On/Off: IsEnable converts it with VB's Boolean
    ''' conversion, which accepts "False" but raises InvalidCastException on "Off".
    ''' </summary>
    Private myEnable As String = "False"
    Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
    Private myServerAddress As String = ""
    Private myPortNo As String = ""
    Private myAutoTimeSetting As String = COMMON_OFF
    ''' <summary>
    ''' Empty by default; no unit, range or format is applied to it in this class.
    ''' </summary>
    Private myPollingTime As String = ""

    ''' <summary>Enable動作中 </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>Ipv6ServerAddressAutoObtain</summary>
    Public Property Ipv6ServerAddressAutoObtain() As String
        Get
            Return myIpv6ServerAddressAutoObtain
        End Get
        Set(ByVal Value As String)
            myIpv6ServerAddressAutoObtain = Value
        End Set
    End Property

    ''' <summary>ServerAddress</summary>
    Public Property ServerAddress() As String
        Get
            Return myServerAddress
        End Get
        Set(ByVal Value As String)
            myServerAddress = Value
        End Set
    End Property

    ''' <summary>PortNo</summary>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property

    ''' <summary>AutoTimeSetting</summary>
    Public Property AutoTimeSetting() As String
        Get
            Return myAutoTimeSetting
        End Get
        Set(ByVal Value As String)
            myAutoTimeSetting = Value
        End Set
    End Property

    ''' <summary>PollingTime</summary>
    Public Property PollingTime() As String
        Get
            Return myPollingTime
        End Get
        Set(ByVal Value As String)
            myPollingTime = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CNtp
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CNtp
        ' Every field is text, so assigning each property is enough to give the new instance the
        ' same values.
        Dim objInfo As New CNtp

        With objInfo
            .Enable = Me.Enable
            .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
            .AutoTimeSetting = Me.AutoTimeSetting
            .PollingTime = Me.PollingTime
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CNtp
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CNtp) As Boolean

        With objInfo
            If Me.Enable.Equals(.Enable) = False Then Return (False)
            If Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False Then Return (False)
            If Me.ServerAddress.Equals(.ServerAddress) = False Then Return (False)
            If Me.PortNo.Equals(.PortNo) = False Then Return (False)
            ' IsAutoTimeSetting rewrites an empty field to "Off" when read. So an instance holding
            ' "" and its copy compare unequal once only one of them has been read through that
            ' getter, and the same goes for the IPv6 flag.
            If Me.AutoTimeSetting.Equals(.AutoTimeSetting) = False Then Return (False)
            If Me.PollingTime.Equals(.PollingTime) = False Then Return (False)
        End With

        Return (True)
    End Function

    '使用設定
    <System.Xml.Serialization.XmlIgnore()> _
   Public Property IsEnable() As Boolean
        Get
            ' Same conversion as CMailSend.IsEnable: "True"/"False" or numeric text converts, and
            ' any other text raises InvalidCastException.
            Return (myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAutoTimeSetting() As Boolean
        Get
            ' Normalizes a missing value before testing: Nothing or empty text is written back as
            ' "Off", so merely reading this property changes what AutoTimeSetting, Equals and the
            ' XML see afterwards.
            If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                myAutoTimeSetting = COMMON_OFF
            End If
            ' Exact ordinal match with "On": any other text, such as "on" or "True", gives False
            ' without changing the field.
            If myAutoTimeSetting.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Writes only the two constant texts, so after a set the field is exactly "On" or
            ' "Off".
            If value Then
                myAutoTimeSetting = COMMON_ON
            Else
                myAutoTimeSetting = COMMON_OFF
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsIpv6ServerAddressAutoObtain() As Boolean
        Get
            ' Same normalization as IsAutoTimeSetting: an empty or Nothing field becomes "Off" as
            ' a side effect of the read, and then only an exact "On" returns True.
            If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                myIpv6ServerAddressAutoObtain = COMMON_OFF
            End If
            If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myIpv6ServerAddressAutoObtain = COMMON_ON
            Else
                myIpv6ServerAddressAutoObtain = COMMON_OFF
            End If
        End Set
    End Property
End Class

''' <summary>
''' Open API connection settings held as text, namely enable flag, plain and SSL ports, credentials,
''' an Ssl value and an OpenApiSsl mode, plus a nested address-verification object. There are no
''' Boolean wrappers here; callers work with the text values directly.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="OpenApi")> Public Class COpenAPISetting

    Public Const OpenApiSsl_Off As String = "Off"
    Public Const OpenApiSsl_SslOnly As String = "SslOnly"
    ''' <summary>
    ''' OpenApiSsl starts at OpenApiSsl_Off; the separate Ssl field starts empty, and no code in
    ''' this class ties it to these constants.
    ''' </summary>
    Public Const OpenApiSsl_SslBoth As String = "SslBoth"


    Private myOpenApiEnable As String = "False"
    Private myPortNo As String = ""
    Private myUserName As String = ""
    ''' <summary>
    ''' Held as plain text; Copy passes it to the new instance and Equals compares it ordinally,
    ''' like the other text fields.
    ''' </summary>
    Private myPassword As String = ""
    Private mySsl As String = ""
    Private myVerificationStrength As New Parameter.CVerificationStrength
    Private myOpenApiSsl As String = OpenApiSsl_Off

    Private mySslPortNo As String = ""

    ''' <summary>OpenApiEnable</summary>
    Public Property OpenApiEnable() As String
        Get
            Return myOpenApiEnable
        End Get
        Set(ByVal Value As String)
            myOpenApiEnable = Value
        End Set
    End Property
    ''' <summary>PortNo</summary>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property
    ''' <summary>UserName</summary>
    Public Property UserName() As String
        Get
            Return myUserName
        End Get
        Set(ByVal Value As String)
            myUserName = Value
        End Set
    End Property
    ''' <summary>Password</summary>
    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property
    ''' <summary>Ssl</summary>
    Public Property Ssl() As String
        Get
            Return mySsl
        End Get
        Set(ByVal Value As String)
            mySsl = Value
        End Set
    End Property

    ''' <summary>メールアドレス照合強度</summary>
    Public Property VerificationStrength() As Parameter.CVerificationStrength
        Get
            Return myVerificationStrength
        End Get
        Set(ByVal Value As Parameter.CVerificationStrength)
            myVerificationStrength = Value
        End Set
    End Property

    ''' <summary>OpenApiSsl</summary>
    Public Property OpenApiSsl() As String
        Get
            Return myOpenApiSsl
        End Get
        Set(ByVal Value As String)
            myOpenApiSsl = Value
        End Set
    End Property

    ''' <summary>SslPortNo</summary>
    Public Property SslPortNo() As String
        Get
            Return mySslPortNo
        End Get
        Set(ByVal Value As String)
            mySslPortNo = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:COpenAPISetting
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As COpenAPISetting
        Dim objInfo As New COpenAPISetting

        With objInfo
            .OpenApiEnable = Me.OpenApiEnable
            .PortNo = Me.PortNo
            .UserName = Me.UserName
            .Password = Me.Password
            .Ssl = Me.Ssl
            ' The nested verification object goes through its own Copy; a Nothing assigned to it
            ' makes this line throw NullReferenceException.
            .VerificationStrength = Me.VerificationStrength.Copy
            .OpenApiSsl = Me.OpenApiSsl
            .SslPortNo = Me.SslPortNo
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:COpenAPISetting
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

        With objInfo
            ' OpenApiSsl is compared before Ssl, while Copy assigns Ssl first; the order only
            ' changes which difference is found first, not the result.
            If Me.OpenApiEnable.Equals(.OpenApiEnable) = False Then Return (False)
            If Me.PortNo.Equals(.PortNo) = False Then Return (False)
            If Me.UserName.Equals(.UserName) = False Then Return (False)
            If Me.Password.Equals(.Password) = False Then Return (False)
            If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return (False)
            If Me.OpenApiSsl.Equals(.OpenApiSsl) = False Then Return (False)
            If Me.Ssl.Equals(.Ssl) = False Then Return (False)
            If Me.SslPortNo.Equals(.SslPortNo) = False Then Return (False)

        End With

        Return (True)
    End Function

End Class

''' <summary>
''' Wraps a list of raw port settings, serialized under the element name PortInfoList, and adds
''' lookup of one entry by its Index value.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="RawPort")> Public Class CRawPort

#Region "Constant definition"
    ''' <summary>
    ''' Maximum number of raw port entries, made public for callers; Copy, Equals and GetItemByIndex
    ''' do not check the list against it.
    ''' </summary>
    Public Const PortSettingList_MAX As Integer = 6
#End Region

    'RAWポート設定
    Private myPortSettingList As New Parameter.CPortSettingList

    ''' <summary>PortSettingList</summary>
    <System.Xml.Serialization.XmlElement(ElementName:="PortInfoList")> _
    Public Property PortSettingList() As Parameter.CPortSettingList
        Get
            Return myPortSettingList
        End Get
        Set(ByVal Value As Parameter.CPortSettingList)
            myPortSettingList = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CRawPort
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CRawPort
        Dim objInfo As New CRawPort

        With objInfo
            ' The list goes through its own Copy method, so this instance's list reference is not
            ' assigned to the result directly.
            .PortSettingList = Me.PortSettingList.Copy
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CRawPort
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CRawPort) As Boolean

        With objInfo
            If Me.PortSettingList.Equals(.PortSettingList) = False Then Return (False)
        End With

        Return (True)
    End Function


    ''' <summary>
    ''' インデックスを指定してポート設定を取得</summary>
    ''' <param name="_Index">インデックス</param>
    ''' <returns>成功の場合、_Indexのポート設定が返される、失敗の場合、nullが返される</returns>
    Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
        ' Linear scan in list order. The first entry whose Index matches _Index is returned, so
        ' when Index values repeat, later entries are never found; an empty list skips the loop
        ' and falls through to Nothing.
        For idx As Integer = 0 To myPortSettingList.Count - 1
            ' Example: with entries whose Index values are "1", "2", "2" and an _Index of "2", the
            ' loop stops at position 1 and returns that entry.
            If myPortSettingList.Item(idx).Index = _Index Then
                Return (myPortSettingList.Item(idx))
            End If
        Next

        ' Reached when no entry matches or the list is empty; callers must test for Nothing before
        ' using the result.
        Return (Nothing)
    End Function

End Class

''' <summary>
''' Settings for joining a directory domain for single sign-on: host name, domain name, admin
''' account and password, and a timeout, all as text. Its enable flag uses "On"/"Off" text through
''' IsEnable, unlike the "True"/"False" defaults of the other classes in this file.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="SingleSignOnDomain")> Public Class CSingleSignOnDomain

#Region "Constant definition"

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region

    ''' <summary>
    ''' Starts empty rather than "Off"; IsEnable turns the empty value into "Off" the first time it
    ''' is read.
    ''' </summary>
    Private myEnable As String = ""
    Private myHostName As String = ""
    Private myActiveDirectoryDomainName As String = ""
    Private myActiveDirectoryAdminAccount As String = ""
    Private myActiveDirectoryAdminPassword As String = ""
    ''' <summary>
    ''' Defaults to the text "120", the only non-empty default in this class.
    ''' </summary>
    Private myTimeOut As String = "120"

    ''' <summary>Enable</summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>HostName</summary>
    Public Property HostName() As String
        Get
            Return myHostName
        End Get
        Set(ByVal Value As String)
            myHostName = Value
        End Set
    End Property

    ''' <summary>ActiveDirectoryDomainName</summary>
    Public Property ActiveDirectoryDomainName() As String
        Get
            Return myActiveDirectoryDomainName
        End Get
        Set(ByVal Value As String)
            myActiveDirectoryDomainName = Value
        End Set
    End Property
    ''' <summary>ActiveDirectoryAdminAccount</summary>
    Public Property ActiveDirectoryAdminAccount() As String
        Get
            Return myActiveDirectoryAdminAccount
        End Get
        Set(ByVal Value As String)
            myActiveDirectoryAdminAccount = Value
        End Set
    End Property
    ''' <summary>ActiveDirectoryAdminPassword</summary>
    Public Property ActiveDirectoryAdminPassword() As String
        Get
            Return myActiveDirectoryAdminPassword
        End Get
        Set(ByVal Value As String)
            myActiveDirectoryAdminPassword = Value
        End Set
    End Property
    ''' <summary>TimeOut</summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()

    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CSingleSignOnDomain
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CSingleSignOnDomain
        Dim objInfo As New CSingleSignOnDomain

        With objInfo
            .Enable = Me.Enable
            .HostName = Me.HostName
            .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
            .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
            .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
            .TimeOut = Me.TimeOut
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CSingleSignOnDomain
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean

        With objInfo
            ' An Enable of "" and one of "Off" compare unequal here, even though IsEnable reads
            ' both as False.
            If Me.Enable.Equals(.Enable) = False Then Return (False)
            If Me.HostName.Equals(.HostName) = False Then Return (False)
            If Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) = False Then Return (False)
            If Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) = False Then Return (False)
            If Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) = False Then Return (False)
            If Me.TimeOut.Equals(.TimeOut) = False Then Return (False)
        End With

        Return (True)
    End Function

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Same normalization as in CNtp, using String.IsNullOrEmpty: an empty or Nothing field
            ' is rewritten to "Off" during the read, so Enable and the XML show "Off" afterwards.
            If String.IsNullOrEmpty(myEnable) = True Then
                myEnable = COMMON_OFF
            End If

            ' Exact ordinal match with "On"; "True" and "on" both give False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Writes only COMMON_ON or COMMON_OFF, so after a set the field always holds one of
            ' those two texts.
            If value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property

End Class

''' <summary>
''' Holds only a list of security contexts; Copy and Equals delegate entirely to that list's own
''' methods.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="SingleSignOnService")> Public Class CSingleSignOnService


#Region "Property"

    ''' <summary>
    ''' Created along with the instance, so Copy and Equals can call it without a check unless a
    ''' caller assigns Nothing through the setter.
    ''' </summary>
    Private mySecurityContextList As New Network.Parameter.CSecurityContextList
    ''' <summary>SecurityContextList</summary>
    Public Property SecurityContextList() As Network.Parameter.CSecurityContextList
        Get
            Return mySecurityContextList
        End Get
        Set(ByVal Value As Network.Parameter.CSecurityContextList)
            mySecurityContextList = Value
        End Set
    End Property

#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()

    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CSingleSignOnService
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CSingleSignOnService
        Dim objInfo As New CSingleSignOnService

        With objInfo
            .SecurityContextList = Me.SecurityContextList.Copy
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CSingleSignOnService
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean

        With objInfo
            If Me.SecurityContextList.Equals(.SecurityContextList) = False Then Return (False)
        End With

        Return (True)
    End Function
End Class

''' <summary>
''' Settings under the Slp type name, held entirely as text: enable flag, port, MTU, TTL, broadcast
''' and multicast values. There are no Boolean wrappers, so callers read Enable as its
''' "True"/"False" text.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="Slp")> Public Class CSlp

    ''' <summary>
    ''' Starts as "False"; each other field starts empty.
    ''' </summary>
    Private myEnable As String = "False"
    Private myPortNo As String = ""
    Private myMtu As String = ""
    Private myTtl As String = ""
    Private myBroadcast As String = ""
    Private myMulticast As String = ""

    ''' <summary>Enable動作中 </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>PortNo</summary>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property

    ''' <summary>Mtu</summary>
    Public Property Mtu() As String
        Get
            Return myMtu
        End Get
        Set(ByVal Value As String)
            myMtu = Value
        End Set
    End Property

    ''' <summary>Ttl</summary>
    Public Property Ttl() As String
        Get
            Return myTtl
        End Get
        Set(ByVal Value As String)
            myTtl = Value
        End Set
    End Property


    ''' <summary>Broadcast</summary>
    Public Property Broadcast() As String
        Get
            Return myBroadcast
        End Get
        Set(ByVal Value As String)
            myBroadcast = Value
        End Set
    End Property

    ''' <summary>Multicast</summary>
    Public Property Multicast() As String
        Get
            Return myMulticast
        End Get
        Set(ByVal Value As String)
            myMulticast = Value
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コンストラクタ
    '引数:なし
    '戻値:なし
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub New()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CSlp
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CSlp
        Dim objInfo As New CSlp

        With objInfo
            .Enable = Me.Enable
            .PortNo = Me.PortNo
            .Mtu = Me.Mtu
            .Ttl = Me.Ttl
            .Broadcast = Me.Broadcast
            .Multicast = Me.Multicast
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CSlp
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CSlp) As Boolean

        With objInfo
            ' First difference returns False; two fields that are both empty compare equal, since
            ' "" equals "".
            If Me.Enable.Equals(.Enable) = False Then Return (False)
            If Me.PortNo.Equals(.PortNo) = False Then Return (False)
            If Me.Mtu.Equals(.Mtu) = False Then Return (False)
            If Me.Ttl.Equals(.Ttl) = False Then Return (False)
            If Me.Broadcast.Equals(.Broadcast) = False Then Return (False)
            If Me.Multicast.Equals(.Multicast) = False Then Return (False)
        End With

        Return (True)
    End Function
End Class

''' <summary>
''' Certificate record for one address entry: address type and number, certificate size and data,
''' all as text. The XmlType attribute sets only a namespace, so the type is serialized under the
''' class name CSMime within that namespace.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network")> Public Class CSMime

    Private myAddressType As String = ""
    Private myAddressNo As String = ""
    ''' <summary>
    ''' CertSize and CertData are separate texts, and this class never checks that the size matches
    ''' the data, so a caller changing one must update the other.
    ''' </summary>
    Private myCertSize As String = ""
    Private myCertData As String = ""

    ''' <summary>AddressType</summary>
    Public Property AddressType() As String
        Get
            Return myAddressType
        End Get
        Set(ByVal Value As String)
            myAddressType = Value
        End Set
    End Property
    ''' <summary>AddressNo</summary>
    Public Property AddressNo() As String
        Get
            Return myAddressNo
        End Get
        Set(ByVal Value As String)
            myAddressNo = Value
        End Set
    End Property
    ''' <summary>CertSize</summary>
    Public Property CertSize() As String
        Get
            Return myCertSize
        End Get
        Set(ByVal Value As String)
            myCertSize = Value
        End Set
    End Property

    ''' <summary>CertData</summary>
    Public Property CertData() As String
        Get
            Return myCertData
        End Get
        Set(ByVal Value As String)
            myCertData = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates an instance with all four values empty; two such instances compare equal in Equals.
    ''' </summary>
    Public Sub New()

    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:コピー
    '引数:なし
    '戻値:CSMime
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Copy() As CSMime
        Dim objInfo As New CSMime

        With objInfo
            .AddressType = Me.AddressType
            .AddressNo = Me.AddressNo
            .CertSize = Me.CertSize
            .CertData = Me.CertData
        End With

        Return (objInfo)
    End Function

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '機能:内容比較
    '引数:CSMime
    '戻値:True  - 同じ
    '     False - 異なる
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function Equals(ByVal objInfo As CSMime) As Boolean

        With objInfo
            ' Ordinal comparison of each text in order, returning False at the first mismatch;
            ' CertData is compared last, so a long certificate text is checked only when the
            ' address and size already match.
            If Me.AddressType.Equals(.AddressType) = False Then Return (False)
            If Me.AddressNo.Equals(.AddressNo) = False Then Return (False)
            If Me.CertSize.Equals(.CertSize) = False Then Return (False)
            If Me.CertData.Equals(.CertData) = False Then Return (False)
        End With

        Return (True)
    End Function


End Class

End Namespace
