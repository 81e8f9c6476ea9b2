' Holds an Ethernet interface's settings and status as six strings, all set to empty by field
' initializers and serialized in the InterfaceSetting XML namespace. Values are stored exactly as
' given and never parsed or checked. Copy duplicates the six strings into a new object. Equals
' compares them in declaration order and returns False at the first difference.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CEthernet
		Private myEnable As String = ""
		Private myType As String = ""
		Private myMacAddress As String = ""
		Private mySpeedConfig As String = ""
		Private myCurrentSpeed As String = ""
		Private myTimeOut As String = ""

		''' <summary>イーサーネットの種類:10_100BaseT</summary>
		Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
		''' <summary>イーサーネットの種類:10_100_1000BaseT</summary>
		Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
		''' <summary>イーサーネットの種類:100_1000BaseT</summary>
		Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"
		''' <summary>
		'''   Ethernet 有効/無効が指定される(True/False)
		''' </summary>
		Public Property Enable() As String
			Get
				' Enable is text, not Boolean, so "True" and "true" are different values as far as
				' Equals is concerned.
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		'''   Ethernetの種類
		''' </summary>
		Public Property Type() As String
			Get
				' Type is not checked: any string is stored, including values other than the
				' EthernetType constants.
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>
		'''   Ethernetのマックアドレス
		''' </summary>
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property
		''' <summary>
		'''   接続転送速度
		''' </summary>
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set(ByVal Value As String)
				mySpeedConfig = Value
			End Set
		End Property
		''' <summary>
		'''   現在の転送速度
		''' </summary>
		Public Property CurrentSpeed() As String
			Get
				' CurrentSpeed is stored separately from SpeedConfig, so the two can hold
				' different values and both take part in Equals.
				Return myCurrentSpeed
			End Get
			Set(ByVal Value As String)
				myCurrentSpeed = Value
			End Set
		End Property
		''' <summary>
		'''   無通信時間
		''' </summary>
		Public Property TimeOut() As String
			Get
				' TimeOut is kept as a string, so "60" and "060" are different values for Equals.
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		''' <summary>
		'''  コンストラクタ
		''' </summary>
		Public Sub New()

		End Sub
		''' <summary>
		'''   CEthernetオブジェクトを複製する
		''' </summary>
		Public Function Copy() As CEthernet
			' Copying the six string references is enough for an independent object, because
			' strings are immutable.
			Dim objInfo As New CEthernet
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
		Public Function Equals(ByVal objInfo As CEthernet) As Boolean
			' objInfo must not be Nothing, and this object's fields must not be Nothing; a Nothing
			' field on objInfo simply compares unequal.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				' The MacAddress comparison is exact text: "00-1A" against "00-1a" is False, so
				' formatting must match as well as value.
				If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
				If Not (Me.SpeedConfig.Equals(.SpeedConfig)) Then Return False
				If Not (Me.CurrentSpeed.Equals(.CurrentSpeed)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
