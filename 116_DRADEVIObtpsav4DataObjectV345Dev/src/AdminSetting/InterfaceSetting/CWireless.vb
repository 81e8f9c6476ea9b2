' Holds a wireless interface's settings: nine strings plus a nested CWep that carries the key
' list. Copy duplicates the strings and deep-copies Wep, which in turn copies its CKeyList and
' each CKey, so the whole tree is independent of the original. Equals compares the strings in
' declaration order and then hands Wep to CWep.Equals, which reaches down to the key list.
' XmlSerializer maps the class through its public properties.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' Wirelessクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CWireless

		Private myEnable As String = ""
		''' <summary>
		''' 有効/無効を示す
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(Value As String)
				myEnable = value
			End Set
		End Property

		Private myType As String = ""
		''' <summary>
		''' タイプ
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(Value As String)
				myType = value
			End Set
		End Property

		''' <summary>
		''' Kept exactly as given, and the comparison is ordinal, so SSIDs that differ only in case
		''' are unequal.
		''' </summary>
		Private mySsid As String = ""
		''' <summary>
		''' SSID
		''' </summary>
		Public Property Ssid() As String
			Get
				Return mySsid
			End Get
			Set(Value As String)
				mySsid = value
			End Set
		End Property

		''' <summary>
		''' Channel is text, so Equals compares it textually: "6" and "06" count as different
		''' channels.
		''' </summary>
		Private myChannel As String = ""
		''' <summary>
		''' CH
		''' </summary>
		Public Property Channel() As String
			Get
				Return myChannel
			End Get
			Set(Value As String)
				myChannel = value
			End Set
		End Property

		Private myMode As String = ""
		''' <summary>
		''' モード
		''' </summary>
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(Value As String)
				myMode = value
			End Set
		End Property

		Private myDataRate As String = ""
		''' <summary>
		''' DataRate
		''' </summary>
		Public Property DataRate() As String
			Get
				Return myDataRate
			End Get
			Set(Value As String)
				myDataRate = value
			End Set
		End Property

		Private myAuthenticationType As String = ""
		''' <summary>
		''' 認証タイプ
		''' </summary>
		Public Property AuthenticationType() As String
			Get
				Return myAuthenticationType
			End Get
			Set(Value As String)
				myAuthenticationType = value
			End Set
		End Property

		Private myMacAddress As String = ""
		''' <summary>
		''' MACアドレス
		''' </summary>
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(Value As String)
				myMacAddress = value
			End Set
		End Property

		Private myTimeOut As String = ""
		''' <summary>
		''' タイムアウト
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(Value As String)
				myTimeOut = value
			End Set
		End Property

		''' <summary>
		''' Created up front so that Wep and its empty key list exist on a new instance. Replacing
		''' it with Nothing makes Copy and Equals throw.
		''' </summary>
		Private myWep As New CWep
		''' <summary>
		''' WEP情報
		''' </summary>
		Public Property Wep() As CWep
			Get
				Return myWep
			End Get
			Set(Value As CWep)
				myWep = value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CWireless
			Dim myCopy As New CWireless()
			With myCopy
				.Enable = Me.Enable
				.Type = Me.Type
				.Ssid = Me.Ssid
				.Channel = Me.Channel
				.Mode = Me.Mode
				.DataRate = Me.DataRate
				.AuthenticationType = Me.AuthenticationType
				.MacAddress = Me.MacAddress
				.TimeOut = Me.TimeOut
				' Assigning Me.Wep directly would let the copy and the original share one WEP
				' object and one key list.
				.Wep = Me.Wep.Copy()
			End With
			Return myCopy
		End Function

		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
			' objInfo must not be Nothing. The string fields are checked first and the nested Wep
			' last, and the first ordinal, case-sensitive mismatch returns False.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.Ssid.Equals(.Ssid) Then
					Return False
				End If
				If Not Me.Channel.Equals(.Channel) Then
					Return False
				End If
				If Not Me.Mode.Equals(.Mode) Then
					Return False
				End If
				If Not Me.DataRate.Equals(.DataRate) Then
					Return False
				End If
				If Not Me.AuthenticationType.Equals(.AuthenticationType) Then
					Return False
				End If
				If Not Me.MacAddress.Equals(.MacAddress) Then
					Return False
				End If
				If Not Me.TimeOut.Equals(.TimeOut) Then
					Return False
				End If
				' Two instances that match in every string can still differ here, for example when
				' one WEP key list has an extra entry or holds the same keys in a different order.
				If Not Me.Wep.Equals(.Wep) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
