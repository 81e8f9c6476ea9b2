' Holds the POP mail-receive settings as one XML-serializable object, keeping most values as text
' such as "False", "30" or "On". Grouped parts sit in nested CVerificationStrength,
' CAutoReceiveCheck and CMailReceivePrint objects. Copy builds a new instance and fills it field
' by field, and Equals walks the same fields in the same order. The Is* Boolean properties are
' XML-ignored views over the same backing strings. IsMdnResult reads and writes "On"/"Off", while
' the other Is* properties rely on VB's implicit conversion between String and Boolean.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

	''' <summary>
	''' メール受信[POP3]設定
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(TypeName:="MailReceive")> _
	 Public Class CMailReceive
		''' <summary>
		''' メール受信[POP]の受信頻度
		''' </summary>
		''' <remarks></remarks>
		Public Const ReceiveMode_30sec As String = "30"
		''' <summary>
		''' The receive-interval choices run from 30 to 300 seconds in steps of 30. TimeOut defaults
		''' to the 30-second value, but its setter accepts any text, so these values are not
		''' enforced here.
		''' </summary>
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
		''' Failure Resultを送信するか
		''' </summary>
		''' <remarks></remarks>
		Private Const ReplayMdn_On As String = "On"
		Private Const ReplayMdn_Off As String = "Off"

		''' <summary>
		''' MdnResult starts as MdnResult_On, but IsMdnResult compares against "On" and "Off"
		''' written as literals, so changing these constants alone would not change what IsMdnResult
		''' accepts.
		''' </summary>
		Private Const MdnResult_On As String = "On"
		Private Const MdnResult_Off As String = "Off"

		''' <summary>
		''' メール受信[POP]を有効にするかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = "False"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
		''' メール受信[POP]を有効にするかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myServerType As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ServerType() As String
			Get
				Return myServerType
			End Get
			Set(ByVal Value As String)
				myServerType = Value
			End Set
		End Property
		''' <summary>
		''' サーバーアドレスの設定
		''' </summary>
		''' <remarks></remarks>
		Private myServerAddress As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
		''' ポート番号の設定
		''' </summary>
		''' <remarks></remarks>
		Private myPortNo As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
		''' ユーザー名の設定
		''' </summary>
		''' <remarks></remarks>
		Private myUser As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal Value As String)
				myUser = Value
			End Set
		End Property
		''' <summary>
		''' メールボックスパスワードの設定
		''' </summary>
		''' <remarks></remarks>
		Private myPassword As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property
		''' <summary>
		''' 受信頻度の設定
		''' </summary>
		''' <remarks></remarks>
		Private myTimeOut As String = ReceiveMode_30sec
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
		''' APOPに対応するかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myApop As String = CStr(False)
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Apop() As String
			Get
				Return myApop
			End Get
			Set(ByVal Value As String)
				myApop = Value
			End Set
		End Property
		''' <summary>
		''' SSL/TLS を使用するかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myUserSslTsl As String = CStr(False)
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UserSslTsl() As String
			Get
				Return myUserSslTsl
			End Get
			Set(ByVal Value As String)
				myUserSslTsl = Value
			End Set
		End Property
		''' <summary>
		''' 証明書検証の設定
		''' </summary>
		''' <remarks></remarks>
		Private myVerificationStrength As New CVerificationStrength
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
		''' SSL/TLSを設定する場合のポート番号の設定
		''' </summary>
		''' <remarks></remarks>
		Private mySslTslPortNo As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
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
		''' パスワードを有効にするかどうか(PasswordEncryption.Enableと連動)
		''' </summary>
		''' <remarks></remarks>
		Private myPasswordEnable As String = CStr(False)
		''' <summary>
		''' XmlIgnore keeps PasswordEnable out of the serialized XML, so after deserialization it
		''' holds its initializer value "False", even though Copy and Equals both include it.
		''' </summary>
		<XmlIgnoreAttribute()> _
		Public Property PasswordEnable() As String
			Get
				Return myPasswordEnable
			End Get
			Set(ByVal value As String)
				myPasswordEnable = value
			End Set
		End Property

		''' <summary>
		''' MDN結果を受信するか
		''' </summary>
		''' <remarks></remarks>
		Private myMdnResult As String = MdnResult_On
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MdnResult() As String
			Get
				Return myMdnResult
			End Get
			Set(ByVal Value As String)
				myMdnResult = Value
			End Set
		End Property

		''' <summary>自動受信開始時刻設定</summary>
		Private myAutoReceiveCheck As New CAutoReceiveCheck
		''' <summary>Setter,Getter,Enabler,Disabler</summary>
		Public Property AutoReceiveCheck() As CAutoReceiveCheck
			Get
				Return myAutoReceiveCheck
			End Get
			Set(ByVal Value As CAutoReceiveCheck)
				myAutoReceiveCheck = Value
			End Set
		End Property

		''' <summary>
		''' 受信メールの印刷設定
		''' </summary>
		''' <remarks></remarks>
		Private myMailReceivePrint As New CMailReceivePrint
		Public Property MailReceivePrint() As CMailReceivePrint
			Get
				Return myMailReceivePrint
			End Get
			Set(ByVal value As CMailReceivePrint)
				myMailReceivePrint = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

		End Sub

		''' <summary>
		''' 自分自身のクローンを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CMailReceive
			' The new instance starts with every field at its initializer default, and each value
			' is then overwritten; a property added to the class but not listed here keeps its
			' default in the copy.
			Dim objCopyInfo As New CMailReceive
			With objCopyInfo
				.Enable = Me.Enable
				.ServerType = Me.ServerType
				.ServerAddress = Me.ServerAddress
				.PortNo = Me.PortNo
				.User = Me.User
				.Password = Me.Password
				.TimeOut = Me.TimeOut
				.Apop = Me.Apop
				.UserSslTsl = Me.UserSslTsl
				' The copy receives the result of each nested object's Copy call rather than the
				' property value itself; if the property on this instance was set to Nothing, the
				' call throws a NullReferenceException.
				.VerificationStrength = Me.VerificationStrength.Copy
				.SslTslPortNo = Me.SslTslPortNo
				.PasswordEnable = Me.PasswordEnable
				.MdnResult = Me.MdnResult
				.AutoReceiveCheck = Me.AutoReceiveCheck.Copy
				.MailReceivePrint = Me.MailReceivePrint.Copy
			End With
			Return objCopyInfo
		End Function

		''' <summary>
		''' 自分自身の値と引数の値を比較して、結果を返す
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
			' Fields are compared in the same order as in Copy, returning False at the first
			' difference. String.Equals compares ordinally, so "False" and "false" count as
			' different. A Nothing objInfo, or a Nothing string field on this instance, throws a
			' NullReferenceException, while a Nothing string field on the argument side just makes
			' the comparison False.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.ServerType.Equals(.ServerType) = False Then Return False
				If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.User.Equals(.User) = False Then Return False
				If Me.Password.Equals(.Password) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.Apop.Equals(.Apop) = False Then Return False
				If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
				If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
				If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
				If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
				If Me.MdnResult.Equals(.MdnResult) = False Then Return False
				If Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
				If Me.MailReceivePrint.Equals(.MailReceivePrint) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsEnable() As Boolean
			Get
				' The String field is converted to Boolean by VB's implicit conversion. "True" or
				' "False" in any letter case parse directly, and numeric text converts by zero
				' versus non-zero, so "0" reads False and "1" reads True. Text such as "On" throws
				' an InvalidCastException.
				Return myEnable
			End Get
			Set(ByVal value As Boolean)
				' Assigning a Boolean to the String field stores "True" or "False", the same text
				' the field initializer uses, so Enable reads the same way whether it was set
				' through Enable or through IsEnable.
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsUserSslTsl() As Boolean
			Get
				' IsUserSslTsl, IsApop and IsPasswordEnable work the same way as IsEnable: reading
				' converts the stored text to Boolean, and writing stores "True" or "False".
				Return myUserSslTsl
			End Get
			Set(ByVal value As Boolean)
				myUserSslTsl = value
			End Set
		End Property
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsApop() As Boolean
			Get
				Return myApop
			End Get
			Set(ByVal value As Boolean)
				myApop = value
			End Set
		End Property
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsPasswordEnable() As Boolean
			Get
				' Because PasswordEnable is not serialized, this flag reads False after
				' deserialization unless it is set again.
				Return myPasswordEnable
			End Get
			Set(ByVal value As Boolean)
				myPasswordEnable = value
			End Set
		End Property

		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnoreAttribute()> _
		Public Property IsMdnResult() As Boolean
			Get
				' Only the exact text "On" reads True; "Off", "True", an empty string or Nothing
				' (which VB compares as an empty string) all read False, and unlike IsEnable no
				' conversion error can occur.
				If myMdnResult = "On" Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter writes only "On" or "Off", so a value first loaded as other text
				' becomes one of these two once it is written through this property.
				If Value = True Then
					myMdnResult = "On"
				Else
					myMdnResult = "Off"
				End If
			End Set
		End Property
	End Class
End Namespace
