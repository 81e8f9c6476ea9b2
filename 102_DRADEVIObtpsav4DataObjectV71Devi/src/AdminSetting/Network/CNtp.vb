' Holds NTP client settings as strings serialized under the type name Ntp. Enable, AutoTimeSetting
' and Ipv6ServerAddressAutoObtain each have a Boolean view marked XmlIgnore that works over the
' same backing field, so only the string form reaches the XML. IsEnable relies on VB's
' String/Boolean conversion of "True"/"False", whereas the other two views map to the COMMON_ON
' and COMMON_OFF text. Copy and Equals cover the six string fields in declaration order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' <summary>
	''' NTPのデータオブジェクトを表します
	''' </summary>
	<XmlType(TypeName:="Ntp")> _
	Public Class CNtp
		Private myEnable As String
		Private myIpv6ServerAddressAutoObtain As String
		Private myServerAddress As String
		Private myPortNo As String
		Private myAutoTimeSetting As String
		Private myPollingTime As String

		''' <summary>
		''' Text used by AutoTimeSetting and Ipv6ServerAddressAutoObtain. Enable is not written with
		''' these, because IsEnable converts its text as a Boolean and "On" and "Off" are not
		''' Boolean text.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' 有効/無効を取得設定します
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
		''' IPv6用サーバアドレス自動取得を取得設定します。
		''' </summary>
		Public Property Ipv6ServerAddressAutoObtain() As String
			Get
				Return myIpv6ServerAddressAutoObtain
			End Get
			Set(ByVal value As String)
				myIpv6ServerAddressAutoObtain = value
			End Set
		End Property

		''' <summary>
		''' NTPサーバのアドレスを取得設定します。
		''' </summary>
		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal value As String)
				myServerAddress = value
			End Set
		End Property

		''' <summary>
		''' ポート番号を取得設定します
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
		''' 時刻設定を自動取得するかどうかを取得設定します。
		''' </summary>
		Public Property AutoTimeSetting() As String
			Get
				Return myAutoTimeSetting
			End Get
			Set(ByVal value As String)
				myAutoTimeSetting = value
			End Set
		End Property

		''' <summary>
		''' ポーリング時間を取得設定します。
		''' </summary>
		Public Property PollingTime() As String
			Get
				Return myPollingTime
			End Get
			Set(ByVal value As String)
				myPollingTime = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
            ' Enable starts as "False" to suit IsEnable's conversion, the two switches start as
            ' COMMON_OFF, and the address, port and polling time start empty.
            myEnable = "False"
            myIpv6ServerAddressAutoObtain = COMMON_OFF
			myServerAddress = ""
			myPortNo = ""
			myAutoTimeSetting = COMMON_OFF
			myPollingTime = ""
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーしたオブジェクトを返却します</returns>
		Public Function Copy() As CNtp
			Dim objCopy As New CNtp

			objCopy.Enable = Enable
			objCopy.Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
			objCopy.ServerAddress = ServerAddress
			objCopy.PortNo = PortNo
			objCopy.AutoTimeSetting = AutoTimeSetting
			objCopy.PollingTime = PollingTime

			Return objCopy
		End Function

		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CNtp) As Boolean

			' Stops at the first field that differs; objInfo and every string here must be
			' non-Nothing, and String.Equals is case-sensitive, so "on" does not match "On".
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
		''' 将来、廃止予定です。Enableプロパティをご利用ください
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Returns the Enable text converted to Boolean, which needs text such as "True" or
				' "False"; the setter writes one of those two.
				Return myEnable
			End Get
			Set(ByVal value As Boolean)
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' 将来、廃止予定です。AutoTimeSettingプロパティをご利用ください
		''' </summary>
		''' <remarks>取得設定の値が意図しない値であれば "Off" に直してから返します。</remarks>
		<XmlIgnore()> _
		Public Property IsAutoTimeSetting() As Boolean
			Get
				' The getter repairs a Nothing or empty field to "Off" and stores it, so merely
				' reading this property can change what AutoTimeSetting returns and what Equals
				' sees.
				If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
					myAutoTimeSetting = COMMON_OFF
				End If

				' Only an exact, case-sensitive "On" is True; any other text, such as "ON" or "1",
				' reads False without being rewritten.
				If myAutoTimeSetting.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' Both branches store one of the two constants, never arbitrary text.
				If value = True Then
					myAutoTimeSetting = COMMON_ON
				Else
					myAutoTimeSetting = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' 将来、廃止予定です。Ipv6ServerAddressAutoObtainプロパティをご利用ください
		''' </summary>
		''' <remarks>取得設定の値が意図しない値であれば "Off" に直してから返します。</remarks>
		<XmlIgnore()> _
		Public Property IsIpv6ServerAddressAutoObtain() As Boolean
			Get
				' Same repair-then-compare logic as IsAutoTimeSetting: Nothing or empty becomes
				' "Off" in the field, then only an exact "On" yields True.
				If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
					myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If

				If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myIpv6ServerAddressAutoObtain = COMMON_ON
				Else
					myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
