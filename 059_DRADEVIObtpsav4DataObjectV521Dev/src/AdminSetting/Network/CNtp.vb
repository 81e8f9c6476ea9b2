' Holds the NTP client settings as strings for XML serialization: use of NTP, getting the server
' address from IPv6 DHCP, server address and port, automatic time setting and polling interval.
' Enable is "True"/"False" text read with CBool. The two On/Off settings use COMMON_ON and
' COMMON_OFF and become Booleans by an exact match against "On". Reading IsAutoTimeSetting or
' IsIpv6ServerAddressAutoObtain rewrites a Nothing or empty field to "Off". A getter call can
' therefore change what Copy, Equals and serialization see afterwards.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' [Network]-[Ntp]
	''' </summary>
	<System.Xml.Serialization.XmlType("Ntp")> _
	Public Class CNtp
		Private myEnable As String = "False"									' NTPサーバーの使用するか否かの設定
		''' <summary>
		''' Starts as "Off", so IsIpv6ServerAddressAutoObtain reports False.
		''' </summary>
		Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF			' IPv6 DHCPから自動取得
		Private myServerAddress As String = ""									' サーバーIP
		Private myPortNo As String = ""											' サーバーポート番号
		''' <summary>
		''' Starts as "Off", so IsAutoTimeSetting reports False.
		''' </summary>
		Private myAutoTimeSetting As String = COMMON_OFF						' NTPサーバー時刻参照間隔
		''' <summary>
		''' Free text with no default value and no check. According to the field comment, it is
		''' counted in days.
		''' </summary>
		Private myPollingTime As String = ""									' NTPサーバー時刻参照間隔 (Day)

		' --------------------------------------------------------------------------------------------- '
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' [NTPサーバーの使用]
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
		'''  IPv6 DHCPから自動取得
		''' </summary>
		''' <remarks></remarks>
		Public Property Ipv6ServerAddressAutoObtain() As String
			Get
				Return myIpv6ServerAddressAutoObtain
			End Get
			Set(ByVal Value As String)
				myIpv6ServerAddressAutoObtain = Value
			End Set
		End Property
		''' <summary>
		''' [サーバーIP]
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
		''' ポート番号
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
		''' NTPサーバー時刻参照間隔
		''' </summary>
		''' <remarks></remarks>
		Public Property AutoTimeSetting() As String
			Get
				Return myAutoTimeSetting
			End Get
			Set(ByVal Value As String)
				myAutoTimeSetting = Value
			End Set
		End Property
		''' <summary>
		''' [NTPサーバー時刻参照間隔]
		''' </summary>
		''' <remarks></remarks>
		Public Property PollingTime() As String
			Get
				Return myPollingTime
			End Get
			Set(ByVal Value As String)
				myPollingTime = Value
			End Set
		End Property

		'------------------------------------------------------------------------------
		'	機能		: コンストラクタ
		'	返り値		: なし
		'------------------------------------------------------------------------------
		Public Sub New()
			' --------------------------------------------------

		End Sub

		'------------------------------------------------------------------------------
		'	機能		: コピー
		'	返り値		: CNtp
		'------------------------------------------------------------------------------
		Public Function Copy() As CNtp
			Dim objInfo As CNtp

			' Every member is a string, so plain assignment already gives an independent copy.
			objInfo = New CNtp
			With objInfo
				.Enable = Enable
				.Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
				.ServerAddress = ServerAddress
				.PortNo = PortNo
				.AutoTimeSetting = AutoTimeSetting
				.PollingTime = PollingTime

			End With
			Return objInfo
		End Function

		'------------------------------------------------------------------------------
		'	機能		: 現在のオブジェクトを比較対象のオブジェクトと比較
		'	引数		: CNtp	比較するオブジェクト
		'	返り値		: Boolean	比較結果（true/false）
		'------------------------------------------------------------------------------
		Public Function Equals(ByVal objInfo As CNtp) As Boolean

			' objInfo must not be Nothing, and this instance's fields must not be Nothing. For
			' example, AutoTimeSetting "" against "Off" compares unequal. After this instance's
			' IsAutoTimeSetting has been read, the "" becomes "Off" and the two compare equal.
			With objInfo

				If Enable.Equals(.Enable) = False Then Return False
				If Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) = False Then Return False
				If ServerAddress.Equals(.ServerAddress) = False Then Return False
				If PortNo.Equals(.PortNo) = False Then Return False
				If AutoTimeSetting.Equals(.AutoTimeSetting) = False Then Return False
				If PollingTime.Equals(.PollingTime) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' [NTPサーバーの使用]
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Throws InvalidCastException if Enable holds text that is neither a Boolean word
				' nor a number.
				Return CBool(myEnable)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		'''  NTPサーバー時刻参照間隔
		''' </summary>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsAutoTimeSetting() As Boolean
			Get
				' Normalizes a missing or empty value to "Off". Later reads of AutoTimeSetting
				' then return "Off" instead of the original value.
				If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
					myAutoTimeSetting = COMMON_OFF
				End If

				' The match is ordinal and case-sensitive, so "on" or "ON" returns False.
				If myAutoTimeSetting.Equals(COMMON_ON) Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				' Writes only COMMON_ON or COMMON_OFF, so values set through here always pass the
				' getter's match.
				If Value Then
					myAutoTimeSetting = COMMON_ON
				Else
					myAutoTimeSetting = COMMON_OFF
				End If
			End Set
		End Property
		''' <summary>
		''' IPv6 DHCPから自動取得
		''' </summary>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsIpv6ServerAddressAutoObtain() As Boolean
			Get
				' Same normalization as IsAutoTimeSetting: Nothing or empty is stored back as
				' "Off" before the test.
				If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
					myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If

				' Exact, case-sensitive match against "On". Any other text reads as False.
				If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
					Return True
				End If
				Return False
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					myIpv6ServerAddressAutoObtain = COMMON_ON
				Else
					myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
