' Holds the settings for sending mail as strings that the XML serializer writes out, with nested
' objects for certificate verification, MDN, authentication, server limits and large-mail
' splitting. Flags are kept as the text "True" or "False". The XmlIgnore'd Is* properties convert
' that text to and from Boolean, so only the string properties appear in the XML. Copy builds a
' new instance: it assigns each string and calls Copy on each nested object. Equals checks the
' same sixteen members in order and returns False at the first mismatch. EnableEncryption is
' derived from EncryptionSetting rather than stored.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	'''  [Network]-[MailSend]
	''' </summary>
	<System.Xml.Serialization.XmlType("MailSend")> _
	Public Class CMailSend
		''' <summary>
		''' Kept as text rather than Boolean. IsEnable reads it with CBool, so it must hold
		''' something CBool accepts, such as "True", "False" or a number.
		''' </summary>
		Private myEnable As String = "False"							' データ送信機能を使用するか否かの設定
		''' <summary>
		''' The Boolean literal False is converted to the string "False" here, so this default
		''' matches myEnable's.
		''' </summary>
		Private myScanSending As String = False							' 送信機能スキャナーで送信するか
		Private myServerAddress As String = ""							' サーバーIP
		Private myPortNo As String = ""									' サーバーポート番号
		Private myFrom As String = ""									' 送信元Eメールアドレス
		Private myReplyTo As String = ""								' 返信先Eメールアドレス
		Private myVerificationStrength As New CVerificationStrength()	' SSL/TLS 証明書の検証の強化
		''' <summary>
		''' Starts as Off, so EnableEncryption reports False until an encryption type is set.
		''' </summary>
		Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF		' 暗号機能の使用
		Private mySslTslPortNo As String = ""							' SSL/TLSポート番号
		''' <summary>
		''' As with myScanSending, the literal False becomes the string "False".
		''' </summary>
		Private myStatusNotify As String = False						' ステータス通知を送信するか
		Private myTotalCounterNotify As String = False					' 合計カウンター通知を送信するか
		Private myMdn As New CMdn
		Private myAuthentication As New CMailSendAuthentication
		''' <summary>
		''' Defaults to "60". The TimeOut setter accepts any string, not only the SendMode_*
		''' constants.
		''' </summary>
		Private myTimeOut As String = SendMode_60sec					' タイムアウトの時間
		Private myServerLimit As New CServerLimit						' サーバーの同時処理制限
		Private myBinaryDivision As New CBinaryDivision					' 大容量メール送信

		' --------------------------------------------------------------------------------------------- '
		Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"	' 暗号化の種類 : UserSslTsl
		Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"		' 暗号化の種類 : StartTls
		Public Const ENCRYPTIONTYPE_OFF As String = "Off"				' 暗号化の種類 : Off
		''' <summary>
		''' Timeout choices are strings holding seconds, in steps of 30 from "30" to "300".
		''' </summary>
		Public Const SendMode_30sec As String = "30"					' タイムアウト値 : 30秒
		Public Const SendMode_60sec As String = "60"					' タイムアウト値 : 60秒
		Public Const SendMode_90sec As String = "90"					' タイムアウト値 : 90秒
		Public Const SendMode_120sec As String = "120"					' タイムアウト値 : 120秒
		Public Const SendMode_150sec As String = "150"					' タイムアウト値 : 150秒
		Public Const SendMode_180sec As String = "180"					' タイムアウト値 : 180秒
		Public Const SendMode_210sec As String = "210"					' タイムアウト値 : 210秒
		Public Const SendMode_240sec As String = "240"					' タイムアウト値 : 240秒
		Public Const SendMode_270sec As String = "270"					' タイムアウト値 : 270秒
		Public Const SendMode_300sec As String = "300"					' タイムアウト値 : 300秒

		''' <summary>
		''' メールデータを送信するか否かの設定
		''' </summary>
		''' <value>True:使用する、False：使用しない</value>
		''' <returns>True:使用する、False：使用しない</returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' 送信機能スキャナーで送信するか
		''' </summary>
		''' <value>True:使用する、False：使用しない</value>
		''' <returns>True:使用する、False：使用しない</returns>
		''' <remarks></remarks>
		Public Property ScanSending() As String
			Get
				Return myScanSending
			End Get
			Set(ByVal Value As String)
				myScanSending = Value
			End Set
		End Property
		''' <summary>
		''' サーバーIP
		''' </summary>
		''' <remarks></remarks>
		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal Value As String)
				myServerAddress = Value
			End Set
		End Property
		''' <summary>
		''' サーバーポート番号
		''' </summary>
		''' <remarks></remarks>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property
		''' <summary>
		''' 送信元アドレス
		''' </summary>
		''' <remarks></remarks>
		Public Property From() As String
			Get
				Return myFrom
			End Get
			Set(ByVal Value As String)
				myFrom = Value
			End Set
		End Property
		''' <summary>
		''' 返信先アドレス
		''' </summary>
		''' <remarks></remarks>
		Public Property ReplyTo() As String
			Get
				Return myReplyTo
			End Get
			Set(ByVal Value As String)
				myReplyTo = Value
			End Set
		End Property
		''' <summary>
		''' SSL/TLS 証明書の検証の強化
		''' </summary>
		''' <remarks></remarks>
		Public Property VerificationStrength() As CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal Value As CVerificationStrength)
				myVerificationStrength = Value
			End Set
		End Property
		''' <summary>
		''' 暗号化の種類
		''' </summary>
		''' <remarks></remarks>
		Public Property EncryptionSetting() As String
			Get
				Return myEncryptionSetting
			End Get
			Set(ByVal Value As String)
				myEncryptionSetting = Value
			End Set
		End Property
		''' <summary>
		''' SSL/TLSポート番号
		''' </summary>
		''' <remarks></remarks>
		Public Property SslTslPortNo() As String
			Get
				Return mySslTslPortNo
			End Get
			Set(ByVal Value As String)
				mySslTslPortNo = Value
			End Set
		End Property
		''' <summary>
		''' ステータス通知を送信するか
		''' </summary>
		''' <remarks></remarks>
		Public Property StatusNotify() As String
			Get
				Return myStatusNotify
			End Get
			Set(ByVal Value As String)
				myStatusNotify = Value
			End Set
		End Property
		''' <summary>
		''' 合計カウンター通知を送信するか
		''' </summary>
		''' <remarks></remarks>
		Public Property TotalCounterNotify() As String
			Get
				Return myTotalCounterNotify
			End Get
			Set(ByVal Value As String)
				myTotalCounterNotify = Value
			End Set
		End Property
		''' <summary>
		''' 送信完了通知
		''' </summary>
		''' <remarks></remarks>
		Public Property Mdn() As CMdn
			Get
				Return myMdn
			End Get
			Set(ByVal Value As CMdn)
				myMdn = Value
			End Set
		End Property

		''' <summary>
		''' The explicit element name is the same as the property name, so the XML matches what the
		''' serializer would write by default.
		''' </summary>
		<System.Xml.Serialization.XmlElement("Authentication")> _
		Public Property Authentication() As CMailSendAuthentication
			Get
				Return myAuthentication
			End Get
			Set(ByVal Value As CMailSendAuthentication)
				myAuthentication = Value
			End Set
		End Property
		''' <summary>
		''' タイムアウト
		''' </summary>
		''' <remarks></remarks>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		''' <summary>
		''' サーバーの同時処理制限
		''' </summary>
		''' <remarks></remarks>
		Public Property ServerLimit() As CServerLimit
			Get
				Return myServerLimit
			End Get
			Set(ByVal Value As CServerLimit)
				myServerLimit = Value
			End Set
		End Property
		''' <summary>
		''' 大容量メール送信設定
		''' </summary>
		''' <remarks></remarks>
		Public Property BinaryDivision() As CBinaryDivision
			Get
				Return myBinaryDivision
			End Get
			Set(ByVal Value As CBinaryDivision)
				myBinaryDivision = Value
			End Set
		End Property
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' --------------------------------------------------

		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>CMailSend</returns>
		''' <remarks></remarks>
		Public Function Copy() As CMailSend
			Dim objInfo As CMailSend

			' A fresh CMailSend starts with new nested objects, but every one of them is replaced
			' below.
			objInfo = New CMailSend
			With objInfo
				.Enable = Enable
				.ScanSending = ScanSending
				.ServerAddress = ServerAddress
				.PortNo = PortNo
				.From = From
				.ReplyTo = ReplyTo
				' Nested objects are duplicated with their own Copy so the two instances do not
				' share them. Strings are assigned directly because .NET strings are immutable.
				.VerificationStrength = VerificationStrength.Copy()
				.EncryptionSetting = EncryptionSetting
				.SslTslPortNo = SslTslPortNo
				.StatusNotify = StatusNotify
				.TotalCounterNotify = TotalCounterNotify
				.Mdn = Mdn.Copy()
				.Authentication = Authentication.Copy()
				.TimeOut = TimeOut
				.ServerLimit = ServerLimit.Copy()
				.BinaryDivision = BinaryDivision.Copy()
			End With
			Return objInfo
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>Boolean</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CMailSend) As Boolean

			' objInfo must not be Nothing, and no string field of this instance may be Nothing.
			' Each check calls Equals on this instance's value and would otherwise throw
			' NullReferenceException.
			With objInfo
				' String.Equals is ordinal and case-sensitive. For example, Enable "True" against
				' "true" returns False here.
				If Enable.Equals(.Enable) = False Then Return False
				If ScanSending.Equals(.ScanSending) = False Then Return False
				If ServerAddress.Equals(.ServerAddress) = False Then Return False
				If PortNo.Equals(.PortNo) = False Then Return False
				If From.Equals(.From) = False Then Return False
				If ReplyTo.Equals(.ReplyTo) = False Then Return False
				' Nested members count as equal only as far as their own Equals methods decide.
				If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
				If EncryptionSetting.Equals(.EncryptionSetting) = False Then Return False
				If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
				If StatusNotify.Equals(.StatusNotify) = False Then Return False
				If TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return False
				If Mdn.Equals(.Mdn) = False Then Return False
				If Authentication.Equals(.Authentication) = False Then Return False
				If TimeOut.Equals(.TimeOut) = False Then Return False
				If ServerLimit.Equals(.ServerLimit) = False Then Return False
				If BinaryDivision.Equals(.BinaryDivision) = False Then Return False
			End With
			' Reached only when every one of the sixteen members matched.
			Return True
		End Function
		''' <summary>
		''' データ送信機能を使用するか否かの設定
		''' </summary>
		''' <value>True:使用する、False：使用しない</value>
		''' <returns>True:使用する、False：使用しない</returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool("False") gives False and CBool("1") gives True. Text that is neither a
				' Boolean word nor a number throws InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal Value As Boolean)
				' Assigning a Boolean to the String field stores "True" or "False", which Enable
				' then serializes.
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' 送信機能スキャナーで送信するか
		''' </summary>
		''' <value>True:使用する、False：使用しない</value>
		''' <returns>True:使用する、False：使用しない</returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsScanSending() As Boolean
			Get
				' Same conversion as IsEnable, applied to the ScanSending text.
				Return CBool(myScanSending)
			End Get
			Set(ByVal Value As Boolean)
				myScanSending = Value
			End Set
		End Property
		''' <summary>
		''' ステータス通知を送信するか
		''' </summary>
		''' <value>True:通知する、False：通知しない</value>
		''' <returns>True:通知する、False：通知しない</returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsStatusNotify() As Boolean
			Get
				' Same conversion as IsEnable, applied to the StatusNotify text.
				Return CBool(myStatusNotify)
			End Get
			Set(ByVal Value As Boolean)
				myStatusNotify = Value
			End Set
		End Property
		''' <summary>
		''' 合計カウンター通知を送信するか
		''' </summary>
		''' <value>True:通知する、False：通知しない</value>
		''' <returns>True:通知する、False：通知しない</returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsTotalCounterNotify() As Boolean
			Get
				' Same conversion as IsEnable, applied to the TotalCounterNotify text.
				Return CBool(myTotalCounterNotify)
			End Get
			Set(ByVal Value As Boolean)
				myTotalCounterNotify = Value
			End Set
		End Property

		''' <summary>
		''' 暗号機能の使用
		''' </summary>
		''' <value>True:使用する、False：使用しない</value>
		''' <returns>True:使用する、False：使用しない</returns>
		''' <remarks></remarks>
		Public Property EnableEncryption() As Boolean
			Get
				' Any value other than ENCRYPTIONTYPE_OFF, such as "UserSslTsl" or "StartTls",
				' makes this return True.
				If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Only False has an effect: it forces the setting to Off. Assigning True leaves
				' myEncryptionSetting as it was, so a real encryption type has to be chosen
				' through EncryptionSetting.
				If Value = False Then
					myEncryptionSetting = ENCRYPTIONTYPE_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
