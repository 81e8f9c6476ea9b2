' Holds the detailed device settings as seven sub-objects, each exposed through a plain property.
' The constructor creates every member except Sensor. Copy builds a deep copy by calling each
' member's own Copy, and Equals compares members in declaration order, returning False at the
' first one that differs. Sensor is the only member that may be Nothing, so Copy and Equals each
' handle it as a special case.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.DetailInfo

Namespace AdminSetting
	''' <summary>
	''' Class DeviceDetailInfo for Detailed Device Information setting
	''' </summary>
	Public Class CDeviceDetailInfo
		''' <summary>
		''' General Information
		''' </summary>
		Private myDeviceGeneralInfo As CDeviceGeneralInfo
		Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
			Get
				Return myDeviceGeneralInfo
			End Get
			Set(ByVal value As CDeviceGeneralInfo)
				myDeviceGeneralInfo = value
			End Set
		End Property
		''' <summary>
		''' Loading Option
		''' </summary>
		Private myLoadingOption As CLoadingOption
		Public Property LoadingOption() As CLoadingOption
			Get
				Return myLoadingOption
			End Get
			Set(ByVal value As CLoadingOption)
				myLoadingOption = value
			End Set
		End Property
		''' <summary>
		''' Controller Information
		''' </summary>
		Private myControllerInfList As CControllerInfList
		Public Property ControllerInfList() As CControllerInfList
			Get
				Return myControllerInfList
			End Get
			Set(ByVal value As CControllerInfList)
				myControllerInfList = value
			End Set
		End Property
		''' <summary>
		''' Support Function
		''' </summary>
		Private mySupportFunction As CSupportFunction
		Public Property SupportFunction() As CSupportFunction
			Get
				Return mySupportFunction
			End Get
			Set(ByVal value As CSupportFunction)
				mySupportFunction = value
			End Set
		End Property
		''' <summary>
		''' Sensor Information
		''' </summary>
		Private mySensor As CSensor
		''' <summary>
		''' The constructor does not create this member, so it stays Nothing until a caller assigns
		''' it.
		''' </summary>
		Public Property Sensor() As CSensor
			Get
				Return mySensor
			End Get
			Set(ByVal value As CSensor)
				mySensor = value
			End Set
		End Property
		''' <summary>
		''' Extension Function
		''' </summary>
		Private myExtensionFunction As CExtensionFunction
		Public Property ExtensionFunction() As CExtensionFunction
			Get
				Return myExtensionFunction
			End Get
			Set(ByVal value As CExtensionFunction)
				myExtensionFunction = value
			End Set
		End Property
		''' <summary>
		''' System Connection
		''' </summary>
		Private mySystemConnection As CSystemConnection
		Public Property SystemConnection() As CSystemConnection
			Get
				Return mySystemConnection
			End Get
			Set(ByVal value As CSystemConnection)
				mySystemConnection = value
			End Set
		End Property
		''' <summary>
		''' Create instance
		''' </summary>
		Public Sub New()
			' Six members are created here so that Copy and Equals can call into them without null
			' checks. Sensor is not created, so it starts as Nothing.
			Me.myDeviceGeneralInfo = New CDeviceGeneralInfo()
			Me.myLoadingOption = New CLoadingOption()
			Me.myControllerInfList = New CControllerInfList()
			Me.mySupportFunction = New CSupportFunction()
			Me.myExtensionFunction = New CExtensionFunction()
			Me.mySystemConnection = New CSystemConnection()
		End Sub
		''' <summary>
		''' Copy
		''' Purpose:             Copy value to new object
		''' Return value:        New object 
		''' </summary>
		Public Function Copy() As CDeviceDetailInfo
			' The new instance starts with fresh members from its constructor, and each one is
			' then replaced by a copy of this object's member. Any member other than Sensor that
			' has been set to Nothing makes its Copy call throw.
			Dim _newObj As CDeviceDetailInfo = New CDeviceDetailInfo()
			With _newObj
				.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
				.LoadingOption = Me.LoadingOption.Copy()
				.ControllerInfList = Me.ControllerInfList.Copy()
				.SupportFunction = Me.SupportFunction.Copy()
				' If Sensor is Nothing, the copy keeps the Nothing it got from its constructor,
				' which matches the source.
				If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
				.ExtensionFunction = Me.ExtensionFunction.Copy()
				.SystemConnection = Me.SystemConnection.Copy()
			End With
			Return _newObj
		End Function
		''' <summary>
		'''  Equals compares all member values between 2 DeviceDetailInfo instances
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
			' objInfo must not be Nothing, because the member accesses below read its properties
			' directly.
			With objInfo
				If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False
				If Not Me.LoadingOption.Equals(.LoadingOption) Then Return False
				If Not Me.ControllerInfList.Equals(.ControllerInfList) Then Return False
				If Not Me.SupportFunction.Equals(.SupportFunction) Then Return False
				' Two Nothing Sensors count as equal. If only one side is Nothing, IsNot compares
				' the references, finds them different and returns False. Sensor's own Equals is
				' called only when both sides are set.
				If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
					If Me.Sensor IsNot .Sensor Then Return False
				ElseIf Not Me.Sensor.Equals(.Sensor) Then
					Return False
				End If
				If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then Return False
				If Not Me.SystemConnection.Equals(.SystemConnection) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
