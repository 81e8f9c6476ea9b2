' Holds token-ring interface settings as six strings, all starting empty, so a freshly built
' instance serializes and compares without Nothing checks. Copy and Equals walk the same six
' properties in the same order, and a new field has to be added to both by hand or copies will
' lose it and comparisons will ignore it.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CTokenRing
		Private myEnable As String = ""
		Private myType As String = ""
		Private myMacAddress As String = ""
		Private mySpeedConfig As String = ""
		Private myCurrentSpeed As String = ""
		Private myTimeOut As String = ""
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
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set(ByVal Value As String)
				mySpeedConfig = Value
			End Set
		End Property
		Public Property CurrentSpeed() As String
			Get
				Return myCurrentSpeed
			End Get
			Set(ByVal Value As String)
				myCurrentSpeed = Value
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
		Public Sub New()

		End Sub
		''' <summary>
		''' Field-by-field copy; because every member is a String, the result shares no mutable
		''' state with this instance.
		''' </summary>
		Public Function Copy() As CTokenRing
			Dim objInfo As New CTokenRing
			With objInfo
				.Enable = Me.Enable
				.Type = Me.Type
				.MacAddress = Me.MacAddress
				.SpeedConfig = Me.SpeedConfig
				.CurrentSpeed = Me.CurrentSpeed
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
			' Returns False at the first mismatch in the order Enable, Type, MacAddress,
			' SpeedConfig, CurrentSpeed, TimeOut. The comparison is case-sensitive and ordinal, so
			' "aa" and "AA" in MacAddress differ. objInfo must not be Nothing.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
				If Not (Me.SpeedConfig.Equals(.SpeedConfig)) Then Return False
				If Not (Me.CurrentSpeed.Equals(.CurrentSpeed)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
