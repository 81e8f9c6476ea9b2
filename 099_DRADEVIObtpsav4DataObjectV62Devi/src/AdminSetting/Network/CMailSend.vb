' Holds the mail send (SMTP) server settings as values that XML serialization can carry. Most
' flags and numbers are stored as strings. Boolean wrapper properties marked XmlIgnore convert
' them with CBool and CStr, so the XML only ever holds the string form. Nested setting groups are
' Parameter objects created with the instance, so a fresh instance never has them as Nothing. Copy
' builds a new instance value by value, taking each nested group from its own Copy. Equals
' compares the same sixteen values with OrElse and returns False at the first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' SMTPサーバクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailSend")> Public Class CMailSend

#Region "Constants"

        ''' <summary>
        ''' These are the values stored in EncryptionSetting. Only ENCRYPTIONTYPE_OFF is singled out
        ''' in this class: EnableEncryption reports False for "Off" and True for any other text. So
        ''' "StartTls", "UserSslTsl" and even an empty string all read as enabled.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' These are the preset values for TimeOut: ten strings from "30" to "300" in steps of 30.
        ''' The field default below is SendMode_60sec. The TimeOut setter accepts any string, so
        ''' nothing in this class keeps the value within this set.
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
#End Region

        ''' <summary>各内部構造体が必要かを取得・設定します</summary>
        ''' <value>>true:必要 false:不要</value>
        ''' <remarks></remarks>
        Private myEnable As String = "False"
        ''' <summary>
        ''' This is the serialized form of IsEnable. It must hold text that CBool can read, such as
        ''' "True" or "False", because IsEnable parses it. A value like "On" makes the IsEnable
        ''' getter throw InvalidCastException.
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
        ''' The field starts as CStr(False), which is "False". That is the same text IsScanSending
        ''' writes back, so the string view and the Boolean view agree from the start.
        ''' </summary>
        Private myScanSending As String = CStr(False)
        ''' <summary>スキャン送信利用(利用中か)を取得・設定します</summary>
        ''' <value>>true:利用中 false:利用中でない</value>
        ''' <remarks></remarks>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal value As String)
                myScanSending = value
            End Set
        End Property

        ''' <summary>
        ''' The value is kept as plain text with an empty default. This class does not parse or
        ''' check it.
        ''' </summary>
        Private myServerAddress As String = ""
        ''' <summary>サーバーアドレスを取得・設定します</summary>
        ''' <value>サーバーアドレス</value>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' The port is kept as text with an empty default. It is neither parsed nor range-checked
        ''' here, and SslTslPortNo is stored separately.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>ポート番号を取得・設定します</summary>
        ''' <value>ポート番号</value>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private myFrom As String = ""
        ''' <summary>送信元アドレスを取得・設定します</summary>
        ''' <value>送信元アドレス</value>
        ''' <remarks></remarks>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal value As String)
                myFrom = value
            End Set
        End Property

        Private myReplyTo As String = ""
        ''' <summary>自動返送先アドレスを取得・設定します</summary>
        ''' <value>自動返送先アドレス</value>
        ''' <remarks></remarks>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal value As String)
                myReplyTo = value
            End Set
        End Property

        ''' <summary>
        ''' The object is created eagerly so Copy and Equals can call into it without a Nothing
        ''' check. If a caller assigns Nothing, both methods throw NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>証明書の検証を取得・設定します</summary>
        ''' <value>証明書の検証を行うかを示す値</value>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property




        ''' <summary>
        ''' The field defaults to ENCRYPTIONTYPE_OFF, so EnableEncryption starts as False for a new
        ''' instance.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        ''' <summary>暗号化設定（文字列)を取得・設定します</summary>
        ''' <value>暗号化設定（文字列）</value>
        ''' <remarks></remarks>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal value As String)
                myEncryptionSetting = value
            End Set
        End Property

        Private mySslTslPortNo As String = ""
        ''' <summary>SSL/TLSポート番号を取得・設定します</summary>
        ''' <value>SSL/TLSポート番号</value>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' The field starts as "False". IsStatusNotify reads and writes it through CBool and CStr,
        ''' so it must stay parseable Boolean text.
        ''' </summary>
        Private myStatusNotify As String = CStr(False)
        ''' <summary>進捗状況、エラー発生時に送信先に通知するか否かを取得・設定します</summary>
        ''' <value>>true:利用中 false:利用中でない</value>
        ''' <remarks></remarks>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As String)
                myStatusNotify = value
            End Set
        End Property

        ''' <summary>
        ''' The field holds Boolean text, not a count. It starts as CStr(False), and
        ''' IsTotalCounterNotify converts it with CBool, so a numeric string such as "5" makes that
        ''' getter throw.
        ''' </summary>
        Private myTotalCounterNotify As String = CStr(False)
        ''' <summary>メール送信回数を取得・設定します</summary>
        ''' <value>メール送信回数</value>
        ''' <remarks></remarks>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property

        ''' <summary>
        ''' The object is created with the instance. Copy replaces it with Mdn.Copy(), and Equals
        ''' delegates to its Equals.
        ''' </summary>
        Private myMdn As New Parameter.CMdn
        ''' <summary>MDN情報を取得または設定します。</summary>
        ''' <value>MDN情報</value>
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                myMdn = Value
            End Set
        End Property


        ''' <summary>
        ''' XmlElement fixes the element name as Authentication. Renaming the property therefore
        ''' leaves the XML unchanged, while editing ElementName changes it.
        ''' </summary>
        Private myAuthentication As New Parameter.CMailSendAuthentication
        ''' <summary>認証時の設定 情報を取得または設定します</summary>
        ''' <value>認証時の設定 情報</value>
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
        ''' The field defaults to "60" through SendMode_60sec. It holds text that is expected to
        ''' match one of the SendMode constants.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        ''' <summary> タイムアウト設定を取得・設定します</summary>
        ''' <value>データパケットの再送信を待つ時間</value>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' The object is created with the instance, so Copy and Equals can reach it directly unless
        ''' a caller assigns Nothing.
        ''' </summary>
        Private myServerLimit As New Parameter.CServerLimit
        ''' <summary>サーバーへファイルを送信するときの大きさを制限する場合の情報を取得または設定します。</summary>
        ''' <value>サーバーへファイルを送信するときの大きさを制限する場合の情報</value>
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' The object is created with the instance, and its own Copy and Equals are used by this
        ''' class.
        ''' </summary>
        Private myBinaryDivision As New Parameter.CBinaryDivision
        ''' <summary>機械語分割に関する情報を取得または設定します。</summary>
        ''' <value>機械語分割に関する情報</value>
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーは各プロパティで行います。</remarks>
        Public Function Copy() As CMailSend

            ' The constructor already creates fresh nested objects. The With block then replaces
            ' each of them with a copy taken from this instance.
            Dim objNew As New CMailSend()

            With objNew
                ' Values go through the property setters. Every value compared in Equals is also
                ' copied here, so a new serialized property must be added to both methods.
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                ' Strings are immutable, so sharing their references is enough. Each nested
                ' Parameter object is taken from its own Copy, so the new instance is not handed
                ' this instance's nested references.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy()
                .Authentication = Me.Authentication.Copy()
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy()
                .BinaryDivision = Me.BinaryDivision.Copy()
            End With

            Return objNew


        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致) / False(不一致)</returns>
        ''' <remarks>各変数の比較を各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean

            ' objInfo must not be Nothing, because reading its members inside the With block
            ' throws NullReferenceException. This instance's string properties must not be Nothing
            ' either, since Equals is called on them.
            With objInfo

                ' Strings are compared with String.Equals, which is ordinal and case-sensitive:
                ' "false" and "False" differ even though CBool reads both as False. This method is
                ' an overload, not an override, so it is chosen only when the argument is
                ' statically typed CMailSend. Calls through an Object reference use Object.Equals
                ' instead.
                If Me.Enable.Equals(.Enable) = False OrElse _
                    Me.ScanSending.Equals(.ScanSending) = False OrElse _
                    Me.ServerAddress.Equals(.ServerAddress) = False OrElse _
                    Me.PortNo.Equals(.PortNo) = False OrElse _
                    Me.From.Equals(.From) = False OrElse _
                    Me.ReplyTo.Equals(.ReplyTo) = False OrElse _
                    Me.VerificationStrength.Equals(.VerificationStrength) = False OrElse _
                    Me.EncryptionSetting.Equals(.EncryptionSetting) = False OrElse _
                    Me.SslTslPortNo.Equals(.SslTslPortNo) = False OrElse _
                    Me.StatusNotify.Equals(.StatusNotify) = False OrElse _
                    Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False OrElse _
                    Me.Mdn.Equals(.Mdn) = False OrElse _
                    Me.Authentication.Equals(.Authentication) = False OrElse _
                    Me.TimeOut.Equals(.TimeOut) = False OrElse _
                    Me.ServerLimit.Equals(.ServerLimit) = False OrElse _
                    Me.BinaryDivision.Equals(.BinaryDivision) = False Then

                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' 各内部構造体が必要かを取得・設定します
        ''' </summary>
        ''' <value>>true:必要 false:不要</value>
        ''' <remarks>変数IsEnableはboolean型ですが、Enableはstring型です</remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case. An empty string or other
                ' text throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a round trip through this property
                ' normalizes the text. For example, "TRUE" read and written back becomes "True".
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' スキャン送信利用(利用中か)を取得・設定します
        ''' </summary>
        ''' <value>>true:利用中 false:利用中でない</value>
        ''' <remarks>変数IsScanSendingはboolean型ですが、ScanSendingはstring型です</remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsScanSending() As Boolean
            Get
                ' This uses the same CBool conversion as IsEnable, so ScanSending must hold
                ' parseable Boolean text.
                Return CBool(Me.myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 進捗状況、エラー発生時に送信先に通知するか否かを取得・設定します
        ''' </summary>
        ''' <value>>true:利用中 false:利用中でない</value>
        ''' <remarks>変数IsStatusNotifyはboolean型ですが、StatusNotifyはstring型です</remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsStatusNotify() As Boolean
            Get
                ' An empty or non-Boolean StatusNotify string makes this getter throw
                ' InvalidCastException.
                Return CBool(Me.myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' メール送信回数を取得・設定します
        ''' </summary>
        ''' <value>メール送信回数</value>
        ''' <remarks>変数IsTotalCounterNotifyはboolean型ですが、TotalCounterNotifyはstring型です</remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsTotalCounterNotify() As Boolean
            Get
                ' This converts the string flag; TotalCounterNotify must hold "True" or "False"
                ' text, never a number.
                Return CBool(Me.myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 暗号化が有効かを取得、設定します
        ''' </summary>
        ''' <value>>true:有効 false:無効</value>
        Public Property EnableEncryption() As Boolean
            Get
                ' Any text other than exactly "Off" counts as enabled, including an empty string
                ' or Nothing, because VB's = treats Nothing as empty. For example, "StartTls"
                ' returns True and "off" also returns True.
                If Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal Value As Boolean)
                ' Only False changes state, by switching the field to "Off". True leaves
                ' EncryptionSetting as it is, so turning encryption on means assigning one of the
                ' mode constants to EncryptionSetting.
                If Not (Value) Then
                    Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property


    End Class
End Namespace
