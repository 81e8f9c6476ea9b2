' Holds wireless interface settings: nine strings that start empty, plus a nested CWep created
' with the instance. Copy and Equals both descend from CWireless to CWep to CKeyList to CKey. As a
' result, a copy shares no key objects with its source, and equality depends on every key's four
' strings in list order. A field added here has to be added to both Copy and Equals by hand.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CWireless
		Private myEnable As String = ""
		Private myType As String = ""
		Private mySsid As String = ""
		Private myChannel As String = ""
		Private myMode As String = ""
		Private myDataRate As String = ""
		Private myAuthenticationType As String = ""
		Private myMacAddress As String = ""
		Private myTimeOut As String = ""
		''' <summary>
		''' Created eagerly so Copy and Equals can call into Wep without a Nothing check; assigning
		''' Nothing through the setter makes both throw.
		''' </summary>
		Private myWep As New CWep
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		Public Property Ssid() As String
			Get
				Return mySsid
			End Get
			Set(ByVal Value As String)
				mySsid = Value
			End Set
		End Property
		Public Property Channel() As String
			Get
				Return myChannel
			End Get
			Set(ByVal Value As String)
				myChannel = Value
			End Set
		End Property
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property
		Public Property DataRate() As String
			Get
				Return myDataRate
			End Get
			Set(ByVal Value As String)
				myDataRate = Value
			End Set
		End Property
		Public Property AuthenticationType() As String
			Get
				Return myAuthenticationType
			End Get
			Set(ByVal Value As String)
				myAuthenticationType = Value
			End Set
		End Property
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		Public Property Wep() As CWep
			Get
				Return myWep
			End Get
			Set(ByVal Value As CWep)
				myWep = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CWireless
			Dim objInfo As New CWireless
			With objInfo
				.Enable = Me.Enable
				.Type = Me.Type
				.Ssid = Me.Ssid
				.Channel = Me.Channel
				.Mode = Me.Mode
				.DataRate = Me.DataRate
				.AuthenticationType = Me.AuthenticationType
				.MacAddress = Me.MacAddress
				.TimeOut = Me.TimeOut
				' Wep.Copy also copies its key list, so editing a key on the copy leaves the
				' source untouched.
				.Wep = Me.Wep.Copy
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CWireless) As Boolean
			' Any mismatch returns False at once. The plain fields are checked first and Wep last,
			' so two instances that differ only in a key are told apart only after nine string
			' comparisons succeed. objInfo must not be Nothing.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.Ssid.Equals(.Ssid)) Then Return False
				If Not (Me.Channel.Equals(.Channel)) Then Return False
				If Not (Me.Mode.Equals(.Mode)) Then Return False
				If Not (Me.DataRate.Equals(.DataRate)) Then Return False
				If Not (Me.AuthenticationType.Equals(.AuthenticationType)) Then Return False
				If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
				If Not (Me.Wep.Equals(.Wep)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
