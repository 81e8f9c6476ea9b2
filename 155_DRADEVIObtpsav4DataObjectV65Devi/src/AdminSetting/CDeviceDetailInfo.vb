Imports System.Xml.Serialization


Namespace AdminSetting

	''' <summary> Device detail info </summary>
	Public Class CDeviceDetailInfo

#Region "Constructor"
		Sub New()

			' Every member that Copy and Equals use is created here, so a new instance can be
			' copied and compared at once.
			myDeviceGeneralInfo = New DataObjectV65.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
			myLoadingOption = New DataObjectV65.Device.AdminSetting.DetailInfo.CLoadingOption
			myControllerInfList = New DataObjectV65.Device.AdminSetting.DetailInfo.CControllerInfList
			mySupportFunction = New DataObjectV65.Device.AdminSetting.DetailInfo.CSupportFunction
			myExtensionFunction = New DataObjectV65.Device.AdminSetting.DetailInfo.CExtensionFunction
			mySystemConnection = New DataObjectV65.Device.AdminSetting.DetailInfo.CSystemConnection

		End Sub
#End Region

#Region "Copy"
		''' <summary> This method is copies CDeviceDetailInfo value to another object </summary>
		''' <returns> Return CDeviceDetailInfo object</returns>
		Public Function Copy() As CDeviceDetailInfo
			' Each member is replaced with its own Copy. A member set to Nothing makes this throw.
			Dim objDestination As New DataObjectV65.Device.AdminSetting.CDeviceDetailInfo
			With objDestination
				.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
				.LoadingOption = Me.LoadingOption.Copy
				.ControllerInfList = Me.ControllerInfList.Copy
				.SupportFunction = Me.SupportFunction.Copy
				If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
				.ExtensionFunction = Me.ExtensionFunction.Copy
				.SystemConnection = Me.SystemConnection.Copy
			End With
			Copy = objDestination

		End Function
#End Region

#Region "Equals"
		''' <summary> This method is compare two object. </summary>
		''' <param name="objInfo">Compare object</param>
		''' <returns>If true return value. object is same value with this instance. else object is not value with this instance.</returns>
		Public Shadows Function Equals(ByVal objInfo As DataObjectV65.Device.AdminSetting.CDeviceDetailInfo) As Boolean
            ' Equals is not assigned before the Exit Function lines, so each early exit returns
            ' the Boolean default, False. Only reaching the final Return gives True. A null
            ' objInfo throws on the first check.
            Dim objDestination As DataObjectV65.Device.AdminSetting.CDeviceDetailInfo = objInfo

			With objDestination
				' Checks stop at the first member that differs, in the order listed.
				If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Exit Function
				If Not Me.LoadingOption.Equals(.LoadingOption) Then Exit Function
                If Not Me.ControllerInfList.Equals(.ControllerInfList) Then Exit Function
                If Not Me.SupportFunction.Equals(.SupportFunction) Then Exit Function
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Me.Sensor IsNot .Sensor Then Exit Function
                ElseIf Not Me.Sensor.Equals(.Sensor) Then
                    Exit Function
                End If
                If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then Exit Function
                If Not Me.SystemConnection.Equals(.SystemConnection) Then Exit Function
            End With

            Return True
        End Function
#End Region

#Region "Public Property"

		''' <summary> Get or Set the Device general info  </summary>
		''' <remarks></remarks>
		Public Property DeviceGeneralInfo() As DataObjectV65.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
			Get
				Return myDeviceGeneralInfo
			End Get
			Set(ByVal value As DetailInfo.CDeviceGeneralInfo)
				' The setters accept Nothing without a check. Copy and Equals then throw when they
				' reach that member.
				myDeviceGeneralInfo = value
			End Set
		End Property

		''' <summary> Get or Set the Loading Option info  </summary>
		''' <remarks></remarks>
		Public Property LoadingOption() As DataObjectV65.Device.AdminSetting.DetailInfo.CLoadingOption
			Get
				Return myLoadingOption
			End Get
			Set(ByVal value As DetailInfo.CLoadingOption)
				myLoadingOption = value
			End Set
		End Property

		''' <summary> Get or Set the controller info list  </summary>
		''' <remarks></remarks>
		Public Property ControllerInfList() As DataObjectV65.Device.AdminSetting.DetailInfo.CControllerInfList
			Get
				Return myControllerInfList
			End Get
			Set(ByVal value As DetailInfo.CControllerInfList)
				myControllerInfList = value
			End Set
		End Property

		''' <summary> Get or Set the support function   </summary>
		''' <remarks></remarks>
		Public Property SupportFunction() As DataObjectV65.Device.AdminSetting.DetailInfo.CSupportFunction
			Get
				Return mySupportFunction
			End Get
			Set(ByVal value As DetailInfo.CSupportFunction)
				mySupportFunction = value
			End Set
		End Property

		''' <summary> Get or Set the sensor info list  </summary>
		''' <remarks></remarks>
		Public Property Sensor() As DataObjectV65.Device.AdminSetting.DetailInfo.CSensor
			Get
				Return mySensor
			End Get
			Set(ByVal value As DetailInfo.CSensor)
				mySensor = value
			End Set
		End Property

		''' <summary> Get or Set the extension function info  </summary>
		''' <remarks></remarks>
		Public Property ExtensionFunction() As DataObjectV65.Device.AdminSetting.DetailInfo.CExtensionFunction
			Get
				Return myExtensionFunction
			End Get
			Set(ByVal value As DetailInfo.CExtensionFunction)
				myExtensionFunction = value
			End Set
		End Property

		''' <summary> Get or Set the system connection info list  </summary>
		''' <remarks></remarks>
		Public Property SystemConnection() As DataObjectV65.Device.AdminSetting.DetailInfo.CSystemConnection
			Get
				Return mySystemConnection
			End Get
			Set(ByVal value As DetailInfo.CSystemConnection)
				mySystemConnection = value
			End Set
		End Property

#End Region

#Region "Private Variables"

		''' <summary> Device general info </summary>
		Private myDeviceGeneralInfo As DataObjectV65.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo

		''' <summary> Loading option info </summary>
		Private myLoadingOption As DataObjectV65.Device.AdminSetting.DetailInfo.CLoadingOption

		''' <summary> Controller info list </summary>
		Private myControllerInfList As DataObjectV65.Device.AdminSetting.DetailInfo.CControllerInfList

		''' <summary> Support function list </summary>
		Private mySupportFunction As DataObjectV65.Device.AdminSetting.DetailInfo.CSupportFunction

		''' <summary> Sensor list </summary>
		Private mySensor As DataObjectV65.Device.AdminSetting.DetailInfo.CSensor

		''' <summary> Extension function list </summary>
		Private myExtensionFunction As DataObjectV65.Device.AdminSetting.DetailInfo.CExtensionFunction

		''' <summary> System connection list </summary>
		Private mySystemConnection As DataObjectV65.Device.AdminSetting.DetailInfo.CSystemConnection

#End Region

	End Class

End Namespace
