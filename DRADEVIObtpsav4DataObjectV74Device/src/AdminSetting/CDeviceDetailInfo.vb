' Gathers the detail parts of a device's admin settings into one object that can be deep-copied
' and compared. Copy creates each part through that part's own Copy, and Equals walks the same
' parts in the same order, returning False at the first difference. Sensor is the one part that
' may be absent, and both methods carry a special case for it.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo
Namespace AdminSetting
    Public Class CDeviceDetailInfo
        Private myDeviceGeneralInfo As CDeviceGeneralInfo = New CDeviceGeneralInfo()
        Private myLoadingOption As CLoadingOption = New CLoadingOption()
        Private myControllerInfList As CControllerInfList = New CControllerInfList()
        Private mySupportFunction As CSupportFunction = New CSupportFunction()
        ''' <summary>
        ''' Unlike the other parts, this is left as Nothing until a caller assigns one. Copy and
        ''' Equals both test for that before touching it.
        ''' </summary>
        Private mySensor As CSensor
        Private myExtensionFunction As CExtensionFunction = New CExtensionFunction()
        Private mySystemConnection As CSystemConnection = New CSystemConnection()

        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As CDeviceGeneralInfo)
                myDeviceGeneralInfo = value
            End Set
        End Property

        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As CLoadingOption)
                myLoadingOption = value
            End Set
        End Property

        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As CControllerInfList)
                myControllerInfList = value
            End Set
        End Property

        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As CSupportFunction)
                mySupportFunction = value
            End Set
        End Property

        Public Property Sensor() As CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As CSensor)
                mySensor = value
            End Set
        End Property

        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property

        Public Property SystemConnection() As CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal value As CSystemConnection)
                mySystemConnection = value
            End Set
        End Property

        ''' <summary>
        ''' Any part other than Sensor that has been set to Nothing makes this throw, because each
        ''' one is dereferenced without a check.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            Dim objInfo As CDeviceDetailInfo = New CDeviceDetailInfo()
            objInfo.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            objInfo.LoadingOption = Me.LoadingOption.Copy()
            objInfo.ControllerInfList = Me.ControllerInfList.Copy()
            objInfo.SupportFunction = Me.SupportFunction.Copy()
            ' Skipping the copy leaves the new object's Sensor as Nothing too, so an absent sensor
            ' stays absent in the copy.
            If Me.Sensor IsNot Nothing Then objInfo.Sensor = Me.Sensor.Copy()
            objInfo.ExtensionFunction = Me.ExtensionFunction.Copy()
            objInfo.SystemConnection = Me.SystemConnection.Copy()
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The checks follow the same member order as Copy. A new part
        ''' needs a line in both methods, or copies and comparisons will ignore it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            With objInfo
                If Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then Return False
                If Me.LoadingOption.Equals(.LoadingOption) = False Then Return False
                If Me.ControllerInfList.Equals(.ControllerInfList) = False Then Return False
                If Me.SupportFunction.Equals(.SupportFunction) = False Then Return False
                ' If either side lacks a sensor, equality needs both to be Nothing. With Me.Sensor
                ' set and .Sensor Nothing, IsNot is True and the result is False. With both
                ' Nothing the check passes and the comparison goes on.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf Me.Sensor.Equals(.Sensor) = False Then
                    Return False
                End If
                If Me.ExtensionFunction.Equals(.ExtensionFunction) = False Then Return False
                If Me.SystemConnection.Equals(.SystemConnection) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
