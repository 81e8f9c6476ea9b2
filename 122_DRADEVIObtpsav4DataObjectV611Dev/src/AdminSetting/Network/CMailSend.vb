' Holds the e-mail sending settings as an XML-serializable object: server address and ports,
' sender and reply addresses, encryption mode, notification switches, timeout, and the SMTP
' load-reduction choice with its nested limit and division objects. Almost every value is kept as
' text, and the boolean ones are held as "True"/"False" strings. The XmlIgnore'd Is* properties
' convert those strings to and from Boolean for callers. Copy builds a fresh instance member by
' member and passes each nested object through its own Copy. The typed Equals compares the same
' members one by one. EncryptionSetting and EnableEncryption read and write the same field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' XmlSerializer writes and reads this class under the XML type name MailSend, so renaming the
    ''' class leaves the serialized name unchanged, but changing this argument does not.
    ''' </summary>
    <XmlTypeAttribute("MailSend")> _
    Public Class CMailSend

#Region "メンバ変数"

        ''' <summary>
        ''' Boolean kept as text; IsEnable converts it, so it must stay text that Visual Basic can
        ''' turn into a Boolean, such as "True" or "False".
        ''' </summary>
        Private myEnable As String = "False" 'BOOL,メール送信機能の有効,初期値:false(無効)
        ''' <summary>
        ''' CStr(False) yields "False", the same text as the literal used for the enable flag;
        ''' IsScanSending reads and writes this field.
        ''' </summary>
        Private myScanSending As String = CStr(False) 'BOOL,スキャン送信,初期値:false
        Private myServerAddress As String = "" 'WORD,サーバーアドレス,初期値:""
        Private myPortNo As String = "" 'ULONG,ポート番号
        Private myFrom As String = "" 'フロムアドレス
        Private myReplyTo As String = "" '返信アドレス
        ''' <summary>
        ''' Nested objects start as fresh instances so Copy and Equals can call into them directly;
        ''' if Nothing is assigned through the property, both of those methods throw.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength '検証強度
        ''' <summary>
        ''' Starts as "Off", which makes EnableEncryption return False; any other text, whether one
        ''' of the encryption constants or not, makes it return True.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF   'WORD,SMTPサーバーの暗号化設定,初期値:OFF(使用しない)
        Private mySslTslPortNo As String = "" 'ULONG,SSL・TSL(暗号通信)のポート番号
        Private myStatusNotify As String = CStr(False) 'BOOL,ステータス通知の有効
        Private myTotalCounterNotify As String = CStr(False) 'BOOL,累計カウンタ通知の有効
        Private myMdn As New Parameter.CMdn 'MDN通知設定
        Private myAuthentication As New Parameter.CMailSendAuthentication 'SMTP認証
        ''' <summary>
        ''' The default timeout is the "60" constant; the property accepts any string, not only the
        ''' ten SendMode values.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        ''' <summary>
        ''' Default load-reduction choice; ServerLimit and BinaryDivision are kept, copied and
        ''' compared whichever choice is selected.
        ''' </summary>
        Private mySMTPServerLoadReductionSetting As String = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
        Private myServerLimit As New Parameter.CServerLimit
        Private myBinaryDivision As New Parameter.CBinaryDivision

#End Region

#Region "定数"

        ''' <summary>
        ''' SMTPの暗号化オプション:ユーザーSSL/TSL
        ''' </summary>
        ''' <remarks>例 pop3s:995</remarks>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        ''' <summary>
        ''' SMTPの暗号化オプション:STARTTLS (POP before SMTP)
        ''' </summary>
        ''' <remarks>例 pop3:110</remarks>
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        ''' <summary>
        ''' SMTPの暗号化オプション:暗号化オフ (ユーザーの設定項目が非表示となる)
        ''' </summary>
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Timeout choices as decimal text, 30 to 300 in steps of 30; TimeOut is compared as text,
        ''' so "60" and "060" count as different in Equals.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

        ''' <summary>
        ''' Accepted values of SMTPServerLoadReductionSetting; the setter does not check against
        ''' them, and Equals compares them as case-sensitive text.
        ''' </summary>
        Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' メール送信機能の有効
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
        ''' スキャン送信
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
        ''' サーバーアドレス
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                ' Stored verbatim without any format check; an empty string is the initial value.
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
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
        ''' フロムアドレス 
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
        ''' 返信アドレス
        ''' </summary>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal value As String)
                myReplyTo = value
            End Set
        End Property

        ''' <summary>
        ''' 検証強度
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
        ''' 暗号化設定
        ''' 値:Off(暗号化オフ), UserSslTsl(ユーザーSSL/TSL), StartTls(STARTTLS)
        ''' </summary>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal value As String)
                ' No validation: any string is stored, and EnableEncryption treats everything
                ' except the exact text "Off" as encryption on, so "off" and "" both read as True.
                myEncryptionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SSL・TSL(暗号通信)のポート番号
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
        ''' ステータス通知の有効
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
        ''' 累計カウンタ通知の有効
        ''' </summary>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property

        ''' <summary>
        ''' MDN通知設定
        ''' </summary>
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal value As Parameter.CMdn)
                myMdn = value
            End Set
        End Property

        ''' <summary>
        ''' SMTP認証設定
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                ' The XmlElement attribute fixes the element name as Authentication, so renaming
                ' the property would not rename the XML element.
                Return myAuthentication
            End Get
            Set(ByVal value As Parameter.CMailSendAuthentication)
                myAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト値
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
        ''' SMTPサーバー負荷軽減設定の選択
        ''' </summary>
        Public Property SMTPServerLoadReductionSetting() As String
            Get
                Return mySMTPServerLoadReductionSetting
            End Get
            Set(ByVal value As String)
                mySMTPServerLoadReductionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SMTPサーバー負荷軽減 : 容量限度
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
        ''' メール二分割設定
        ''' </summary>
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal value As Parameter.CBinaryDivision)
                myBinaryDivision = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Relies on the field initializers, so a new instance has Enable "False", TimeOut "60",
        ''' EncryptionSetting "Off" and the ServerSendAfterBinaryDivision choice. XmlSerializer also
        ''' requires this public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Produces a separate settings object. Strings are immutable, so sharing them is harmless,
        ''' while each nested object goes through its own Copy instead of sharing the reference. A
        ''' nested property left as Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim objNew As New CMailSend
            With objNew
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
                .SMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting
                .ServerLimit = ServerLimit.Copy
                .BinaryDivision = BinaryDivision.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' This is a typed overload, not an override of Object.Equals, so it runs only when the
        ''' argument is statically a CMailSend. It returns False at the first differing member.
        ''' Strings use String.Equals, an ordinal case-sensitive comparison, and nested objects use
        ''' their own Equals. objInfo and every member on this side must be non-Nothing, or a
        ''' NullReferenceException is raised.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                ' Example: "True" against "true" is unequal here, even though IsEnable converts
                ' both to the same Boolean.
                If Not Enable.Equals(.Enable) Then Return False
                If Not ScanSending.Equals(objInfo.ScanSending) Then Return False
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
                If Not TimeOut.Equals(objInfo.TimeOut) Then Return False
                If Not SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) Then Return False
                If Not ServerLimit.Equals(.ServerLimit) Then Return False
                If Not BinaryDivision.Equals(.BinaryDivision) Then Return False
            End With
            Return True
        End Function

#Region "プロパティ Ignore"
        ''' <summary>
        ''' メール送信機能の有効[true/false]
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit conversion from the stored text. "True" or "False" in any letter case
                ' converts directly, and numeric text converts as zero or non-zero. Other text,
                ' such as "" or "On", raises InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean stores "True" or "False", the same text that the Enable
                ' property serializes.
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン送信
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Same conversion rule as IsEnable, applied to the scan-sending text.
                Return myScanSending
            End Get
            Set(ByVal value As Boolean)
                myScanSending = value
            End Set
        End Property

        ''' <summary>
        ''' ステータス通知[true/false]
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Same conversion rule as IsEnable; assigning stores "True" or "False" in the
                ' field behind StatusNotify.
                Return myStatusNotify
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = value
            End Set
        End Property

        ''' <summary>
        ''' 累計カウンタ通知[true/false]
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Same conversion rule as IsEnable, for the field behind TotalCounterNotify.
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = value
            End Set
        End Property

        ''' <summary>
        ''' 暗号化設定を使用する場合は True
        ''' </summary>
        ''' <remarks>Off以外を指定している場合True</remarks>
        Public Property EnableEncryption() As Boolean
            Get
                ' Only the exact text "Off" counts as unencrypted, so "StartTls" gives True and so
                ' does an empty string. This property has no XmlIgnore, so XmlSerializer treats it
                ' as an ordinary read-write element alongside EncryptionSetting.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only False changes state, resetting the mode to "Off"; True leaves the stored
                ' mode as it is, and a particular scheme is chosen through EncryptionSetting.
                If value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
