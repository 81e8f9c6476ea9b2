' Holds the network administration settings for sending mail, receiving mail by polling, receiving
' mail over SMTP, LDAP and LPR as XML-serializable data objects. Nearly every value is stored as
' text, so it passes through XmlSerializer unchanged. Each class has the same parts: private
' fields with defaults, plain String properties that get serialized, XmlIgnore'd Boolean views
' that convert to and from that text, a Copy that builds a fresh instance and duplicates nested
' groups through their own Copy, and an Equals overload that compares property by property.
' Because the Boolean views read and write the same fields, copying and comparing the String
' properties also covers them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' Data class of E-mail send setting group
	''' </summary>
	''' <remarks>0:Initial Value, Max:Element Max Size, Min:Element Min Size</remarks>
	<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
	Public Class CMailSend

#Region "Memder Variables"
		''' <summary>
		''' Flags are kept as text; "False" here and CStr(False) below produce the same string,
		''' which the Is* views later parse with CBool.
		''' </summary>
		Private myEnable As String = "False"
		Private myScanSending As String = CStr(False)
		Private myServerAddress As String = ""
		Private myPortNo As String = ""
		Private myFrom As String = ""
		Private myReplyTo As String = ""
		''' <summary>
		''' Holds one of the ENCRYPTIONTYPE_ constants; EnableEncryption treats only the exact text
		''' "Off" as disabled.
		''' </summary>
		Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
		Private mySslTslPortNo As String = ""
		Private myStatusNotify As String = CStr(False)
        Private myTotalCounterNotify As String = CStr(False)

		''' <summary>
		''' Nested groups are created up front so Copy and Equals can call into them on a fresh
		''' instance; assigning Nothing through their setters would make those calls throw
		''' NullReferenceException.
		''' </summary>
		Private myMdn As CMdn = New CMdn
		Private myAuthentication As CMailSendAuthentication = New CMailSendAuthentication
		''' <summary>
		''' Defaults to "60" from the SendMode_ constants, which run from "30" to "300" in steps of
		''' 30.
		''' </summary>
		Private myTimeOut As String = SendMode_60sec
		Private myServerLimit As CServerLimit = New CServerLimit
		Private myBinaryDivision As CBinaryDivision = New CBinaryDivision
#End Region

#Region "Constants"
		''' <summary>
		''' These strings are stored as they are in EncryptionSetting and compared as case-sensitive
		''' text.
		''' </summary>
		Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
		Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
		Public Const ENCRYPTIONTYPE_OFF As String = "Off"

		''' <summary>30 second</summary>
		Public Const SendMode_30sec As String = "30"
		''' <summary>60 second</summary>
		Public Const SendMode_60sec As String = "60"
		''' <summary>90 second</summary>
		Public Const SendMode_90sec As String = "90"
		''' <summary>120 second</summary>
		Public Const SendMode_120sec As String = "120"
		''' <summary>150 second</summary>
		Public Const SendMode_150sec As String = "150"
		''' <summary>180 second</summary>
		Public Const SendMode_180sec As String = "180"
		''' <summary>210 second</summary>
		Public Const SendMode_210sec As String = "210"
		''' <summary>240 second</summary>
		Public Const SendMode_240sec As String = "240"
		''' <summary>270 second</summary>
		Public Const SendMode_270sec As String = "270"
		''' <summary>300 second</summary>
		Public Const SendMode_300sec As String = "300"

#End Region

#Region "Property"
		''' <summary>
		''' Serialized text form of the enable flag. IsEnable shares the field, so text such as "on"
		''' written here makes IsEnable's getter throw, because CBool only parses True/False or
		''' numeric text.
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property ScanSending() As String
			Get
				Return myScanSending
			End Get
			Set(ByVal value As String)
				myScanSending = value
			End Set
		End Property

		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal value As String)
				myServerAddress = value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		Public Property From() As String
			Get
				Return myFrom
			End Get
			Set(ByVal value As String)
				myFrom = value
			End Set
		End Property

		Public Property ReplyTo() As String
			Get
				Return myReplyTo
			End Get
			Set(ByVal value As String)
				myReplyTo = value
			End Set
		End Property

		''' <summary>
		''' Accepts any text; nothing in this class checks the value against the ENCRYPTIONTYPE_
		''' constants.
		''' </summary>
		Public Property EncryptionSetting() As String
			Get
				Return myEncryptionSetting
			End Get
			Set(ByVal value As String)
				myEncryptionSetting = value
			End Set
		End Property

		Public Property SslTslPortNo() As String
			Get
				Return mySslTslPortNo
			End Get
			Set(ByVal value As String)
				mySslTslPortNo = value
			End Set
		End Property

		Public Property StatusNotify() As String
			Get
				Return myStatusNotify
			End Get
			Set(ByVal value As String)
				myStatusNotify = value
			End Set
		End Property
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property
		''' <summary>
		''' Assigning here shares the given instance rather than copying it; use Copy to get an
		''' independent group.
		''' </summary>
		Public Property Mdn() As CMdn
			Get
				Return Me.myMdn
			End Get
			Set(ByVal Value As CMdn)
				Me.myMdn = Value
			End Set
		End Property

		Public Property Authentication() As CMailSendAuthentication
			Get
				Return myAuthentication
			End Get
			Set(ByVal value As CMailSendAuthentication)
				myAuthentication = value
			End Set
		End Property

		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal value As String)
				myTimeOut = value
			End Set
		End Property

		Public Property ServerLimit() As CServerLimit
			Get
				Return Me.myServerLimit
			End Get
			Set(ByVal Value As CServerLimit)
				Me.myServerLimit = Value
			End Set
		End Property

		Public Property BinaryDivision() As CBinaryDivision
			Get
				Return Me.myBinaryDivision
			End Get
			Set(ByVal Value As CBinaryDivision)
				Me.myBinaryDivision = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub

		''' <summary>
		''' CMailSendのコピーを作成する
		''' </summary>
		''' <returns>コピーしたCMailSend</returns>
		''' <remarks></remarks>
		Public Function Copy() As CMailSend
			' Assigning to the function name sets the return value. Strings are immutable, so
			' passing the reference is enough for them, while the four nested groups are
			' duplicated through their own Copy so later edits to the copy do not reach this
			' instance.
			Copy = New CMailSend()
			With Copy
				.Enable = Enable
				.ScanSending = ScanSending
				.ServerAddress = ServerAddress
				.PortNo = PortNo
				.From = From
				.ReplyTo = ReplyTo
				.EncryptionSetting = EncryptionSetting
				.SslTslPortNo = SslTslPortNo
				.StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
				' Throws NullReferenceException if this nested group was set to Nothing.
				.Mdn = Mdn.Copy
				.Authentication = Authentication.Copy
				.TimeOut = TimeOut
				.ServerLimit = ServerLimit.Copy
				.BinaryDivision = BinaryDivision.Copy
			End With
		End Function

		''' <summary>
		''' CMailSendを比較する
		''' </summary>
		''' <param name="objInfo">比較するCMailSend</param>
		''' <returns>True:一致 False:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
			' Reading members of a Nothing argument through With throws instead of returning
			' False. String.Equals is ordinal and case-sensitive, so "False" and "false" count as
			' different.
			With objInfo
				' Checks run in declaration order and return at the first mismatch; the same
				' properties copied by Copy are checked here, so adding a field means updating
				' both.
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.ScanSending.Equals(.ScanSending) = False Then Return False
				If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.From.Equals(.From) = False Then Return False
				If Me.ReplyTo.Equals(.ReplyTo) = False Then Return False
				If Me.EncryptionSetting.Equals(.EncryptionSetting) = False Then Return False
				If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
				If Me.StatusNotify.Equals(.StatusNotify) = False Then Return False
                If Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return False
				' Nested groups are compared with their own Equals, so equality here depends on
				' how those classes define it.
				If Me.Mdn.Equals(.Mdn) = False Then Return False
				If Me.Authentication.Equals(.Authentication) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.ServerLimit.Equals(.ServerLimit) = False Then Return False
				If Me.BinaryDivision.Equals(.BinaryDivision) = False Then Return False
			End With
			' Reached only when all fifteen properties match.
			Return True
		End Function

		''' <summary>
		''' 有効無効状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool parses the stored text: "True" gives True, "False" gives False, and
				' numeric text maps nonzero to True. Any other text, including an empty string,
				' throws InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				' The Boolean is converted implicitly to "True" or "False", so the serialized
				' Enable text follows this setter.
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' Scan/Sending設定状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsScanSending() As Boolean
			Get
				' Same CBool rules as IsEnable, applied to the ScanSending text.
				Return CBool(myScanSending)
			End Get
			Set(ByVal value As Boolean)
				myScanSending = value
			End Set
		End Property

		''' <summary>
		''' Notify to Senderの"Status notification"チェック状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsStatusNotify() As Boolean
			Get
				' Same CBool rules, applied to the StatusNotify text.
				Return CBool(myStatusNotify)
			End Get
			Set(ByVal value As Boolean)
				myStatusNotify = value
			End Set
		End Property
        ''' <summary>
        ''' Notify to Senderの"Total counter notification on notification mail"チェック状態を取得する。
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Same CBool rules, applied to the TotalCounterNotify text.
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = value
            End Set
        End Property
		''' <summary>
		''' The getter counts any value except exactly "Off" as enabled, so "StartTls" and
		''' "UserSslTsl" both give True, and so does an unrecognised string.
		''' </summary>
		Public Property EnableEncryption() As Boolean
			Get
				If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				' Only False has an effect, forcing "Off". Setting True leaves the stored mode
				' untouched, so turning encryption on needs EncryptionSetting to be assigned a
				' mode.
				If value = False Then
					myEncryptionSetting = ENCRYPTIONTYPE_OFF
				End If
			End Set
		End Property
	End Class

	''' <summary>
	''' Data class of E-mail receive setting group
	''' </summary>
	''' <remarks>0:Initial Value, Max:Element Max Size, Min:Element Min Size</remarks>
	<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
	Public Class CMailReceive

#Region "Memder Variables"
		''' <summary>
		''' Defaults: auto receive on, polling interval "15", reply MDN "Off", timeout "30" and MDN
		''' result "On"; the remaining flags start as "False".
		''' </summary>
		Private myEnable As String = "False"
		Private myServerType As String = ""
		Private myServerAddress As String = ""
		Private myPortNo As String = ""
		Private myUser As String = ""
		''' <summary>
		''' The password is held as an ordinary public String property, so it is serialized, copied
		''' and compared like every other field.
		''' </summary>
		Private myPassword As String = ""
		Private myAutoReceive As String = CStr(True)
		Private myPollingInterval As String = "15"
		''' <summary>
		''' Holds "On" or "Off" from the private constants below; IsReplayMdn reads it by exact
		''' match rather than with CBool.
		''' </summary>
		Private myReplayMdn As String = ReplayMdn_Off
		Private myTimeOut As String = ReceiveMode_30sec
		Private myApop As String = CStr(False)
		Private myUserSslTsl As String = CStr(False)
		Private mySslTslPortNo As String = ""
		Private myPasswordEnable As String = CStr(False)
		Private myMdnResult As String = MdnResult_On
		Private myAutoReceiveCheck As CAutoReceiveCheck = New CAutoReceiveCheck
#End Region

#Region "Constants"
		''' <summary>30 second</summary>
		Public Const ReceiveMode_30sec As String = "30"
		''' <summary>60 second</summary>
		Public Const ReceiveMode_60sec As String = "60"
		''' <summary>90 second</summary>
		Public Const ReceiveMode_90sec As String = "90"
		''' <summary>120 second</summary>
		Public Const ReceiveMode_120sec As String = "120"
		''' <summary>150 second</summary>
		Public Const ReceiveMode_150sec As String = "150"
		''' <summary>180 second</summary>
		Public Const ReceiveMode_180sec As String = "180"
		''' <summary>210 second</summary>
		Public Const ReceiveMode_210sec As String = "210"
		''' <summary>240 second</summary>
		Public Const ReceiveMode_240sec As String = "240"
		''' <summary>270 second</summary>
		Public Const ReceiveMode_270sec As String = "270"
		''' <summary>300 second</summary>
		Public Const ReceiveMode_300sec As String = "300"

		''' <summary>
		''' These are private, so outside code sets the two MDN flags through IsReplayMdn and
		''' IsMdnResult, or by writing the same text to the String properties.
		''' </summary>
		Private Const ReplayMdn_On As String = "On"
		Private Const ReplayMdn_Off As String = "Off"

		Private Const MdnResult_On As String = "On"
		Private Const MdnResult_Off As String = "Off"
#End Region

#Region "Property"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property ServerType() As String
			Get
				Return myServerType
			End Get
			Set(ByVal value As String)
				myServerType = value
			End Set
		End Property

		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal value As String)
				myServerAddress = value
			End Set
		End Property


		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		Public Property User() As String
			Get
				Return myUser
			End Get
			Set(ByVal value As String)
				myUser = value
			End Set
		End Property

		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal value As String)
				myPassword = value
			End Set
		End Property

		Public Property AutoReceive() As String
			Get
				Return myAutoReceive
			End Get
			Set(ByVal value As String)
				myAutoReceive = value
			End Set
		End Property

		Public Property PollingInterval() As String
			Get
				Return myPollingInterval
			End Get
			Set(ByVal value As String)
				myPollingInterval = value
			End Set
		End Property

		Public Property ReplayMdn() As String
			Get
				Return myReplayMdn
			End Get
			Set(ByVal value As String)
				myReplayMdn = value
			End Set
		End Property

		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal value As String)
				myTimeOut = value
			End Set
		End Property

		Public Property Apop() As String
			Get
				Return myApop
			End Get
			Set(ByVal value As String)
				myApop = value
			End Set
		End Property

		Public Property UserSslTsl() As String
			Get
				Return myUserSslTsl
			End Get
			Set(ByVal value As String)
				myUserSslTsl = value
			End Set
		End Property

		'Port Number (SSL/TLS)'
		Public Property SslTslPortNo() As String
			Get
				Return mySslTslPortNo
			End Get
			Set(ByVal value As String)
				mySslTslPortNo = value
			End Set
		End Property

		Public Property PasswordEnable() As String
			Get
				Return myPasswordEnable
			End Get
			Set(ByVal value As String)
				myPasswordEnable = value
			End Set
		End Property

		Public Property MdnResult() As String
			Get
				Return myMdnResult
			End Get
			Set(ByVal value As String)
				myMdnResult = value
			End Set
		End Property

		Public Property AutoReceiveCheck() As CAutoReceiveCheck
			Get
				Return myAutoReceiveCheck
			End Get
			Set(ByVal value As CAutoReceiveCheck)
				myAutoReceiveCheck = value
			End Set
		End Property

#End Region

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub

		''' <summary>
		''' CMailReceiveのコピーを作成する
		''' </summary>
		''' <returns>コピーしたCMailReceive</returns>
		''' <remarks></remarks>
		Public Function Copy() As CMailReceive
			' Fifteen strings are passed by reference, and only the nested AutoReceiveCheck group
			' is duplicated through its own Copy.
			Copy = New CMailReceive()
			With Copy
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
				.SslTslPortNo = SslTslPortNo
				.PasswordEnable = PasswordEnable
				.MdnResult = MdnResult
				' Throws NullReferenceException if AutoReceiveCheck was set to Nothing.
				.AutoReceiveCheck = AutoReceiveCheck.Copy
			End With
		End Function
		''' <summary>
		''' CMailReceiveを比較する
		''' </summary>
		''' <param name="objInfo">比較するCMailReceive</param>
		''' <returns>True:一致 False:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
			' Stops at the first of sixteen ordinal, case-sensitive comparisons that differs; a
			' Nothing argument or a Nothing string on this side throws.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.ServerType.Equals(.ServerType) = False Then Return False
				If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.User.Equals(.User) = False Then Return False
				If Me.Password.Equals(.Password) = False Then Return False
				If Me.AutoReceive.Equals(.AutoReceive) = False Then Return False
				If Me.PollingInterval.Equals(.PollingInterval) = False Then Return False
				If Me.ReplayMdn.Equals(.ReplayMdn) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.Apop.Equals(.Apop) = False Then Return False
				If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
				If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
				If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
				If Me.MdnResult.Equals(.MdnResult) = False Then Return False
				If Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' 有効無効状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool parses the text, so only "True", "False" or numeric text is accepted;
				' anything else throws InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' UserSslTslのON/OFF状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsUserSslTsl() As Boolean
			Get
				' Same CBool rules as IsEnable, applied to UserSslTsl.
				Return CBool(myUserSslTsl)
			End Get
			Set(ByVal value As Boolean)
				myUserSslTsl = value
			End Set
		End Property

		''' <summary>
		''' APOPのON/OFF状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsApop() As Boolean
			Get
				' Same CBool rules, applied to Apop.
				Return CBool(myApop)
			End Get
			Set(ByVal value As Boolean)
				myApop = value
			End Set
		End Property

		''' <summary>
		''' AutoReceiveのON/OFF状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsAutoReceive() As Boolean
			Get
				' Same CBool rules; the default CStr(True) reads back as True.
				Return CBool(myAutoReceive)
			End Get
			Set(ByVal value As Boolean)
				myAutoReceive = value
			End Set
		End Property

		''' <summary>
		''' Password Enableのチェックボックス状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsPasswordEnable() As Boolean
			Get
				' Same CBool rules, applied to PasswordEnable.
				Return CBool(myPasswordEnable)
			End Get
			Set(ByVal value As Boolean)
				myPasswordEnable = value
			End Set
		End Property

		''' <summary>
		''' ReplayMdnのON/OFF状態を取得する。Onのときtrue
		''' </summary>
		<XmlIgnore()> _
		Public Property IsReplayMdn() As Boolean
			Get
				' Only the exact text "On" maps to True; "on", "True" or an empty string all read
				' as False, and unlike the CBool-based views this getter never throws.
				If (myReplayMdn = ReplayMdn_On) Then '‘On’
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Always writes one of the two canonical strings, so any odd text in ReplayMdn is
				' replaced.
				If value Then
					myReplayMdn = ReplayMdn_On
				Else
					myReplayMdn = ReplayMdn_Off
				End If
			End Set
		End Property

		''' <summary>
		''' MdnResultのON/OFF状態を取得する。Onのときtrue
		''' </summary>
		<XmlIgnore()> _
		Public Property IsMdnResult() As Boolean
			Get
				' Same exact-match rule as IsReplayMdn, applied to MdnResult.
				If (myMdnResult = MdnResult_On) Then '‘On’
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Writes "On" or "Off", so values passed through this setter always match the
				' getter's check.
				If value Then
					myMdnResult = MdnResult_On
				Else
					myMdnResult = MdnResult_Off
				End If
			End Set
		End Property

	End Class

	''' <summary>
	''' Data class of E-mail receive(SMTP) setting group
	''' </summary>
	''' <remarks>0:Initial Value, Max:Element Max Size, Min:Element Min Size</remarks>
	<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
	Public Class CMailReceiveSmtp

#Region "Memder Variables"
		''' <summary>
		''' Starts as "False", but the IsEnable setter writes "On" or "Off", so the serialized text
		''' can take either form.
		''' </summary>
		Private myEnable As String = "False"

		'SSL Type'
		Private mySslType As String = SslType_Off
		'Port Number *'
		Private myPortNo As String = "25"
		'Port Number (SSL/TLS)'
		Private mySslPortNo As String = "465"
		'TimeOut'
		Private myTimeOut As String = "300"
		'SMTP Authentication
		Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
		''' <summary>
		''' Created up front like the authentication group so Copy and Equals can call into it
		''' without a null check.
		''' </summary>
		Private myDomainFilter As CMailReceiveSmtpDomainFilter = New CMailReceiveSmtpDomainFilter
		'Reply DSN'
		Private myDsnResult As String = "On"
		''' <summary>
		''' Kept as text like every other count; nothing here parses or bounds it.
		''' </summary>
		Private myMaxConnectCount As String = "1"
#End Region

#Region "Constants"
		''' <summary>
		''' "Off" also serves as the disabled text for IsEnable and IsDsnResult, so changing this
		''' value changes what those two properties read and write.
		''' </summary>
		Public Const SslType_Off As String = "Off"
		Public Const SslType_SslOnly As String = "SslOnly"
		Public Const SslType_SslBoth As String = "SslBoth"
#End Region

#Region "Property"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property SslType() As String
			Get
				Return mySslType
			End Get
			Set(ByVal value As String)
				mySslType = value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		Public Property SslPortNo() As String
			Get
				Return mySslPortNo
			End Get
			Set(ByVal value As String)
				mySslPortNo = value
			End Set
		End Property

		''' <summary>
		''' Defaults to "300"; this class defines no timeout constants of its own.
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
		''' Replacing the group shares the given instance; Copy is what duplicates it.
		''' </summary>
		Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
			Get
				Return myMailReceiveSmtpAuthentication
			End Get
			Set(ByVal value As CMailReceiveSmtpAuthentication)
				myMailReceiveSmtpAuthentication = value
			End Set
		End Property

		Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
			Get
				Return myDomainFilter
			End Get
			Set(ByVal value As CMailReceiveSmtpDomainFilter)
				myDomainFilter = value
			End Set
		End Property

		Public Property DsnResult() As String
			Get
				Return myDsnResult
			End Get
			Set(ByVal value As String)
				myDsnResult = value
			End Set
		End Property

		Public Property MaxConnectCount() As String
			Get
				Return myMaxConnectCount
			End Get
			Set(ByVal value As String)
				myMaxConnectCount = value
			End Set
		End Property
#End Region

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub

		''' <summary>
		''' CMailReceiveSmtpのコピーを作成する
		''' </summary>
		''' <returns>コピーしたCMailReceiveSmtp</returns>
		''' <remarks></remarks>
		Public Function Copy() As CMailReceiveSmtp
			' Strings are passed by reference, while the authentication and domain-filter groups
			' are duplicated through their own Copy.
			Copy = New CMailReceiveSmtp()
			With Copy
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
		End Function

		''' <summary>
		''' CMailReceiveSmtpを比較する
		''' </summary>
		''' <param name="objInfo">比較するCMailReceiveSmtp</param>
		''' <returns>True:一致 False:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
			' Compares nine properties in order and returns at the first difference; a Nothing
			' argument throws.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.SslType.Equals(.SslType) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
				If Me.TimeOut.Equals(.TimeOut) = False Then Return False
				If Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
				If Me.DomainFilter.Equals(.DomainFilter) = False Then Return False
				If Me.DsnResult.Equals(.DsnResult) = False Then Return False
				If Me.MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' 有効無効状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Example: the default "False" reads as False; after the setter runs with True the
				' text is "On" and reads as True. Any text other than exactly "Off" or "False",
				' including "True" or "", reads as True.
				If myEnable = SslType_Off OrElse myEnable = "False" Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				' Writes "On" rather than "True", so the CBool-based pattern used in the other
				' classes would throw on this field.
				If value = True Then
					myEnable = "On"
				Else
					myEnable = SslType_Off
				End If
			End Set
		End Property

		''' <summary>
		''' REPLY DSN取得・設定時に有効無効状態に変換する
		''' </summary>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsDsnResult() As Boolean
			Get
				' Only the exact text "Off" reads as False; the default "On", and any other text,
				' reads as True.
				If myDsnResult = SslType_Off Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				' Writes the canonical "On" or "Off" strings.
				If value = True Then
					myDsnResult = "On"
				Else
					myDsnResult = SslType_Off
				End If
			End Set
		End Property

	End Class

	''' <summary>
	''' Data class of LDAP setting group
	''' </summary>
	''' <remarks>0:Initial Value, Max:Element Max Size, Min:Element Min Size</remarks>
	<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
	Public Class CLdap

#Region "Consts"
		''' <summary>
		''' LDAPServerList_MAX is 5, matching the five server-number constants; nothing in this
		''' class checks ServerList or DefaultServer against them.
		''' </summary>
		Public Const LDAPServerList_MAX As Integer = 5
		Public Const LdapServer1 As String = "1"
		Public Const LdapServer2 As String = "2"
		Public Const LdapServer3 As String = "3"
		Public Const LdapServer4 As String = "4"
		Public Const LdapServer5 As String = "5"
#End Region

#Region "Memder Variables"
		Private myEnable As String = "False"
		''' <summary>
		''' Defaults to server "1", stored as text like the other settings.
		''' </summary>
		Private myDefaultServer As String = LdapServer1
		''' <summary>
		''' Created up front so Copy and Equals can call into the list without a null check.
		''' </summary>
		Private myServerList As New CLDAPServerList
#End Region

#Region "Property"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property DefaultServer() As String
			Get
				Return myDefaultServer
			End Get
			Set(ByVal value As String)
				myDefaultServer = value
			End Set
		End Property

		Public Property ServerList() As CLDAPServerList
			Get
				Return Me.myServerList
			End Get
			Set(ByVal Value As CLDAPServerList)
				Me.myServerList = Value
			End Set
		End Property
#End Region

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub

		''' <summary>
		''' CLdapのコピーを作成する
		''' </summary>
		''' <returns>コピーしたCLdap</returns>
		''' <remarks></remarks>
		Public Function Copy() As CLdap
			' Enable and DefaultServer are passed by reference, and the server list is duplicated
			' through its own Copy so the copy's list can change independently.
			Copy = New CLdap()
			With Copy
				.Enable = Enable
				.DefaultServer = DefaultServer
				.ServerList = ServerList.Copy
			End With
		End Function

		''' <summary>
		''' CLdapを比較する。
		''' </summary>
		''' <param name="objInfo">比較するCLdap</param>
		''' <returns>True:一致 False:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
			' Compares the two strings ordinally, then the server list through its own Equals; a
			' Nothing argument throws.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.DefaultServer.Equals(.DefaultServer) = False Then Return False
				If Me.ServerList.Equals(.ServerList) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' 有効無効状態を取得する。
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool parses the Enable text; anything other than "True", "False" or numeric
				' text throws InvalidCastException.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				myEnable = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Data class of LPR setting group
	''' </summary>
	''' <remarks>0:Initial Value, Max:Element Max Size, Min:Element Min Size</remarks>
	<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
	Public Class CLpr

#Region "Member Variables"
		''' <summary>
		''' Enable starts as "False", the port as an empty string, and the queue list as a new empty
		''' instance, so Copy and Equals can use it at once.
		''' </summary>
		Private myEnable As String = "False"
		Private myPortNo As String = ""
		Private myQueueList As New CLprQueueList
#End Region

#Region "Property"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		Public Property QueueList() As CLprQueueList
			Get
				Return Me.myQueueList
			End Get
			Set(ByVal Value As CLprQueueList)
				Me.myQueueList = Value
			End Set
		End Property
#End Region

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub

		''' <summary>
		''' CLprのコピーを作成する
		''' </summary>
		''' <returns>コピーしたCLpr</returns>
		''' <remarks></remarks>
		Public Function Copy() As CLpr
			' The queue list is duplicated through its own Copy, while the two strings are passed
			' by reference.
			Copy = New CLpr()
			With Copy
				.Enable = Enable
				.PortNo = PortNo
				.QueueList = QueueList.Copy
			End With
		End Function

		''' <summary>
		''' CLprを比較する
		''' </summary>
		''' <param name="objInfo">比較するCLpr</param>
		''' <returns>True:一致 False:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
			' Compares Enable and PortNo ordinally, then the queue list through its own Equals,
			' and returns False at the first difference.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.QueueList.Equals(.QueueList) = False Then Return False
			End With
			' Reached only when all three properties match.
			Return True
		End Function

	End Class

End Namespace
