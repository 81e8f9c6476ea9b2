' Holds a device's mail-sending (SMTP) settings as plain data that XmlSerializer reads and writes
' under the type name MailSend. Most settings are strings, including flags and numbers.
' Verification, MDN, authentication, server-limit and split-sending settings are nested objects,
' each with its own Copy and Equals. Copy fills a fresh instance field by field and calls each
' nested object's Copy instead of sharing the reference, and Equals walks the same fields in the
' same order. The Is* properties and EnableEncryption give Boolean views over the same private
' string fields, so writing through a view changes what the string property returns.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>メール送信情報</summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

#Region "ConstantValue"
        ''' <summary>[暗号化の設定]SSL/TLS(3/5)</summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        ''' <summary>[暗号化の設定]STARTTLS(4/5)</summary>
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        ''' <summary>[暗号化の設定]OFF(1/5)</summary>
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"
#End Region

#Region "定数"
        ''' <summary>[送信モード]30秒</summary>
        Public Const SendMode_30sec As String = "30"
        ''' <summary>[送信モード]1分</summary>
        Public Const SendMode_60sec As String = "60"
        ''' <summary>[送信モード]1.5分</summary>
        Public Const SendMode_90sec As String = "90"
        ''' <summary>[送信モード]2分</summary>
        Public Const SendMode_120sec As String = "120"
        ''' <summary>[送信モード]2.5分</summary>
        Public Const SendMode_150sec As String = "150"
        ''' <summary>[送信モード]3分</summary>
        Public Const SendMode_180sec As String = "180"
        ''' <summary>[送信モード]3.5分</summary>
        Public Const SendMode_210sec As String = "210"
        ''' <summary>[送信モード]4分</summary>
        Public Const SendMode_240sec As String = "240"
        ''' <summary>[送信モード]4.5分</summary>
        Public Const SendMode_270sec As String = "270"
        ''' <summary>[送信モード]5分</summary>
        Public Const SendMode_300sec As String = "300"

        ''' <summary>[その他]SMTPサーバー負荷軽減設定定数(サーバー分割送信)</summary>
        Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
        ''' <summary>[その他]SMTPサーバー負荷軽減設定定数(サーバー容量制限 送信中止)</summary>
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
        ''' <summary>[その他]SMTPサーバー負荷軽減設定定数(サーバー容量制限 ダウンURL送信)</summary>
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
        ''' <summary>[その他]SMTPサーバー負荷軽減設定定数(常時サーバー負荷軽減 ダウンURL送信)</summary>
        Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
        ''' <summary>[その他]SMTPサーバー負荷軽減設定定数(サーバー負荷軽減設定を使用しない)</summary>
        Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"

#End Region

#Region "Field"
#End Region

#Region "Property"

        ''' <summary>[共通情報]有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as the text "False", so IsEnable reads False on a new instance; the Boolean
        ''' setter of IsEnable writes "True" or "False" back into this field.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>[共通情報]ネットワークFAXのデフォルト送信形式</summary>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        ''' <summary>
        ''' VB converts the Boolean literal False to the string "False", so this starts with the
        ''' same text as myEnable; IsScanSending reads and writes this field.
        ''' </summary>
        Private myScanSending As String = False

        ''' <summary>[共通情報]SMTPサーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' An empty string rather than Nothing, so Equals can call .Equals on it for a freshly
        ''' built instance without throwing.
        ''' </summary>
        Private myServerAddress As String = ""

        ''' <summary>[共通情報]ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' The plain SMTP port; the SSL/TLS port is kept separately in mySslTslPortNo and is copied
        ''' and compared on its own.
        ''' </summary>
        Private myPortNo As String = ""

        ''' <summary>[共通情報]差出人メールアドレス</summary>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        Private myFrom As String = ""

        ''' <summary>[共通情報]返信先メールアドレス</summary>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property
        Private myReplyTo As String = ""

        ''' <summary>[共通情報]送信エラー確認</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Each instance creates its own CVerificationStrength, so two new objects never share one;
        ''' Copy and Equals both call into it, and setting the property to Nothing makes them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength

        ''' <summary>[共通情報]暗号化の設定</summary>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to ENCRYPTIONTYPE_OFF, so EnableEncryption returns False on a new instance.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF

        ''' <summary>[共通情報]SSL/TLS ポート番号</summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        Private mySslTslPortNo As String = ""

        ''' <summary>[共通情報]ステータスを通知する</summary>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As String)
                myStatusNotify = value
            End Set
        End Property
        ''' <summary>
        ''' Same conversion of the Boolean literal to "False" as myScanSending; IsStatusNotify is
        ''' the Boolean view of this field.
        ''' </summary>
        Private myStatusNotify As String = False

        ''' <summary>[共通情報]累積積定量を通知する</summary>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "False" by the same conversion; IsTotalCounterNotify reads and writes it.
        ''' </summary>
        Private myTotalCounterNotify As String = False

        ''' <summary>[共通情報]MDN応答設定</summary>
        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property

        Private myMdn As New CMdn

        ''' <summary>
        ''' The XmlElement attribute fixes the element name at Authentication, so renaming the
        ''' property would not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")>
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property
        Private myAuthentication As New CMailSendAuthentication

        ''' <summary>[その他]送信モード</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "60". The SendMode constants run from "30" to "300" in 30-second steps, for
        ''' example "90" for one and a half minutes.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec

        ''' <summary>[その他]SMTPサーバー負荷軽減設定</summary>
        Public Property SMTPServerLoadReductionSetting() As String
            Get
                Return mySMTPServerLoadReductionSetting
            End Get
            Set(ByVal Value As String)
                mySMTPServerLoadReductionSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to split sending. BinaryDivision holds the settings for that mode, and
        ''' ServerLimit holds them for the two capacity-limit modes.
        ''' </summary>
        Private mySMTPServerLoadReductionSetting As String = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision

        ''' <summary>[その他]サーバー容量制限</summary>
        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        Private myServerLimit As New CServerLimit

        ''' <summary>[その他]サーバー分割送信</summary>
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property
        Private myBinaryDivision As New CBinaryDivision

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "copy"
        ''' <summary>データコピー処理</summary>
        Public Function Copy() As CMailSend

            ' Starts from a fresh instance, so any property left unassigned below keeps its field
            ' default instead of this object's value. A new property needs a line here and one in
            ' Equals.
            Dim objNew As CMailSend = New CMailSend

            With objNew
                '[共通情報]有効/無効
                .Enable = Me.Enable
                '[共通情報]ネットワークFAXのデフォルト送信形式
                .ScanSending = Me.ScanSending
                '[共通情報]SMTPサーバーアドレス
                .ServerAddress = Me.ServerAddress
                '[共通情報]ポート番号
                .PortNo = Me.PortNo
                '[共通情報]差出人メールアドレス
                .From = Me.From
                '[共通情報]返信先メールアドレス
                .ReplyTo = Me.ReplyTo
                '[共通情報]送信エラー確認
                .VerificationStrength = Me.VerificationStrength.Copy
                '[共通情報]暗号化の設定
                .EncryptionSetting = Me.EncryptionSetting
                '[共通情報]SSL/TLS ポート番号
                .SslTslPortNo = Me.SslTslPortNo
                '[共通情報]ステータスを通知する
                .StatusNotify = Me.StatusNotify
                '[共通情報]累積積定量を通知する
                .TotalCounterNotify = Me.TotalCounterNotify
                '[共通情報]MDN応答設定
                .Mdn = Me.Mdn.Copy
                '[共通情報]認証設定
                .Authentication = Me.Authentication.Copy
                '[その他]送信モード
                .TimeOut = Me.TimeOut
                '[その他]SMTPサーバー負荷軽減設定
                .SMTPServerLoadReductionSetting = Me.SMTPServerLoadReductionSetting
                '[その他]サーバー容量制限
                .ServerLimit = Me.ServerLimit.Copy
                '[その他]サーバー分割送信
                .BinaryDivision = Me.BinaryDivision.Copy
            End With
            Return objNew

        End Function
#End Region

#Region "Equals"

        ''' <summary>データ比較処理</summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean

            ' Returns False at the first differing field. Passing Nothing for objInfo, or having a
            ' string property of Me set to Nothing, raises NullReferenceException when it is
            ' dereferenced. String.Equals is ordinal and case-sensitive, so "False" and "false"
            ' count as different.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ScanSending.Equals(.ScanSending) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.From.Equals(.From) Then Return False
                If Not Me.ReplyTo.Equals(.ReplyTo) Then Return False
                ' Nested settings are compared through their own Equals, so what counts as equal
                ' for them is decided by those classes.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.EncryptionSetting.Equals(.EncryptionSetting) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.StatusNotify.Equals(.StatusNotify) Then Return False
                If Not Me.TotalCounterNotify.Equals(.TotalCounterNotify) Then Return False
                If Not Me.Mdn.Equals(.Mdn) Then Return False
                If Not Me.Authentication.Equals(.Authentication) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) Then Return False
                If Not Me.ServerLimit.Equals(.ServerLimit) Then Return False
                If Not Me.BinaryDivision.Equals(.BinaryDivision) Then Return False

            End With
            ' Reached only when all seventeen properties matched.
            Return True

        End Function
#End Region

#Region "Function"
        ''' <summary>[共通情報]有効/無効[bool]</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Relies on VB's implicit String-to-Boolean conversion. "True" or "False" in any
                ' letter case works, and numeric text works too, with "0" as False. Other text
                ' such as "On" or an empty string throws InvalidCastException. XmlIgnore keeps
                ' this view out of the XML, so only the Enable string is written.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean converts to the text "True" or "False", which the getter can read
                ' back.
                myEnable = Value
            End Set
        End Property

        ''' <summary>[共通情報]ネットワークFAXのデフォルト送信形式[bool]</summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Uses the same conversion rules as IsEnable, so myScanSending must hold
                ' "True"/"False" or numeric text for the read to succeed.
                Return myScanSending
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = Value
            End Set
        End Property

        ''' <summary>[共通情報]ステータスを通知する[bool]</summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Same conversion rules as IsEnable, applied to myStatusNotify.
                Return myStatusNotify
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = Value
            End Set
        End Property

        ''' <summary>[共通情報]累積積定量を通知する[bool]</summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Same conversion rules as IsEnable, applied to myTotalCounterNotify.
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = Value
            End Set
        End Property

        ''' <summary>[共通情報]暗号化有効/無効[bool]</summary>
        Public Property EnableEncryption() As Boolean
            Get
                ' Every value other than ENCRYPTIONTYPE_OFF counts as encryption on. "StartTls"
                ' returns True, and so do an empty string and unrecognised text.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Setting True leaves the field unchanged because a Boolean cannot choose between
                ' SSL/TLS and STARTTLS; callers enable encryption through EncryptionSetting. This
                ' property has no XmlIgnore, so XmlSerializer also writes it, and on reading a
                ' False value resets EncryptionSetting to "Off".
                If Value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
