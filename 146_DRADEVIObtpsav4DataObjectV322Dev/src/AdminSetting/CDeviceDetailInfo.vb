' Collects six detail parts for a device: general info, loading option, controller list, support
' function, sensor and extension function. The constructor creates five of them and leaves Sensor
' as Nothing. Because of that, Copy and Equals handle Sensor separately and call straight through
' to the other five. Callers that read Sensor must expect Nothing unless something has set it.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.DetailInfo
Namespace AdminSetting
''' <summary>
''' Unlike the AdminInfo types, this class carries no XmlType attribute, so any XML serializer uses
''' its default naming for it.
''' </summary>
Public Class CDeviceDetailInfo
#Region "Property"
    Private myDeviceGeneralInfo As CDeviceGeneralInfo
    Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
        Get
            Return myDeviceGeneralInfo
        End Get
        Set(ByVal Value As CDeviceGeneralInfo)
            myDeviceGeneralInfo = Value
        End Set
    End Property

    Private myLoadingOption As CLoadingOption
    Public Property LoadingOption() As CLoadingOption
        Get
            Return myLoadingOption
        End Get
        Set(ByVal Value As CLoadingOption)
            myLoadingOption = Value
        End Set
    End Property

    Private myControllerInfList As CControllerInfList
    Public Property ControllerInfList() As CControllerInfList
        Get
            Return myControllerInfList
        End Get
        Set(ByVal Value As CControllerInfList)
            myControllerInfList = Value
        End Set
    End Property

    Private mySupportFunction As CSupportFunction
    Public Property SupportFunction() As CSupportFunction
        Get
            Return mySupportFunction
        End Get
        Set(ByVal Value As CSupportFunction)
            mySupportFunction = Value
        End Set
    End Property

    ''' <summary>
    ''' Sensor is optional here, since nothing in this class creates it, and both Copy and Equals
    ''' accept it being Nothing.
    ''' </summary>
    Private mySensor As CSensor
    Public Property Sensor() As CSensor
        Get
            Return mySensor
        End Get
        Set(ByVal Value As CSensor)
            mySensor = Value
        End Set
    End Property

    Private myExtensionFunction As CExtensionFunction
    Public Property ExtensionFunction() As CExtensionFunction
        Get
            Return myExtensionFunction
        End Get
        Set(ByVal Value As CExtensionFunction)
            myExtensionFunction = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Sensor is not created here, so it stays Nothing until a caller sets it. The other five
    ''' members must stay non-Nothing for Copy and Equals to work.
    ''' </summary>
    Public Sub New()
        myDeviceGeneralInfo = New CDeviceGeneralInfo()
        myLoadingOption = New CLoadingOption()
        myControllerInfList = New CControllerInfList()
        mySupportFunction = New CSupportFunction()
        myExtensionFunction = New CExtensionFunction()
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' DeviceGeneralInfo, LoadingOption, ControllerInfList, SupportFunction and ExtensionFunction
    ''' each go through their own Copy method.
    ''' </summary>
    Public Function Copy() As CDeviceDetailInfo
        Dim objNew As New CDeviceDetailInfo
        With objNew
            .DeviceGeneralInfo = DeviceGeneralInfo.Copy
            .LoadingOption = LoadingOption.Copy
            .ControllerInfList = ControllerInfList.Copy
            .SupportFunction = SupportFunction.Copy
            ' Copying Sensor only when it exists leaves the copy's Sensor as Nothing whenever this
            ' instance has none.
            If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
            .ExtensionFunction = ExtensionFunction.Copy
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' objInfo must not be Nothing. The four parts before Sensor are compared in order, and the
    ''' first mismatch returns False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

        With objInfo
            If DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then Return False
            If LoadingOption.Equals(.LoadingOption) = False Then Return False
            If ControllerInfList.Equals(.ControllerInfList) = False Then Return False
            If SupportFunction.Equals(.SupportFunction) = False Then Return False
            ' If either side's Sensor is Nothing, the two are equal only when both are Nothing.
            ' The reference check returns False when exactly one side has a Sensor. When both
            ' exist, Sensor.Equals decides.
            If Sensor Is Nothing OrElse .Sensor Is Nothing Then
                If Sensor IsNot .Sensor Then Return False
            ElseIf Sensor.Equals(.Sensor) = False Then
                Return False
            End If
            ' ExtensionFunction is checked last, so a Sensor mismatch returns before it is
            ' reached.
            If ExtensionFunction.Equals(.ExtensionFunction) = False Then Return False
        End With

        Return True

    End Function
#End Region


End Class
End Namespace
