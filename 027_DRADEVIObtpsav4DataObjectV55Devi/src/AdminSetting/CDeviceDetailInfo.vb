' Aggregates seven parts of a device's detailed information, each exposed as a read/write
' property. Copy asks each part for its own Copy and assigns the results to a new instance. Equals
' compares the parts in declaration order and returns False at the first difference. Sensor is the
' one optional part: both methods treat it as possibly Nothing, while the other parts are used
' directly.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.DetailInfo
Imports System.Xml.Serialization

Namespace AdminSetting
Public Class CDeviceDetailInfo
#Region "Member variables"
    ''' <summary>
    ''' The members used by Copy and Equals start as new instances, because both methods call into
    ''' them without a null check. Sensor may be Nothing and is checked before use.
    ''' </summary>
    Private myDeviceGeneralInfo As New CDeviceGeneralInfo
    Private myLoadingOption As New CLoadingOption
    Private myControllerInfList As New CControllerInfList
    Private mySupportFunction As New CSupportFunction
    Private mySensor As CSensor
    Private myExtensionFunction As New CExtensionFunction
    Private mySystemConnection As New CSystemConnection
#End Region

#Region "Properties"
    Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
        Get
            Return myDeviceGeneralInfo
        End Get
        Set(ByVal Value As CDeviceGeneralInfo)
            myDeviceGeneralInfo = Value
        End Set
    End Property
    Public Property LoadingOption() As CLoadingOption
        Get
            Return myLoadingOption
        End Get
        Set(ByVal Value As CLoadingOption)
            myLoadingOption = Value
        End Set
    End Property
    Public Property ControllerInfList() As CControllerInfList
        Get
            Return myControllerInfList
        End Get
        Set(ByVal Value As CControllerInfList)
            myControllerInfList = Value
        End Set
    End Property
    Public Property SupportFunction() As CSupportFunction
        Get
            Return mySupportFunction
        End Get
        Set(ByVal Value As CSupportFunction)
            mySupportFunction = Value
        End Set
    End Property
    Public Property Sensor() As CSensor
        Get
            Return mySensor
        End Get
        Set(ByVal Value As CSensor)
            mySensor = Value
        End Set
    End Property
    Public Property ExtensionFunction() As CExtensionFunction
        Get
            Return myExtensionFunction
        End Get
        Set(ByVal Value As CExtensionFunction)
            myExtensionFunction = Value
        End Set
    End Property
    Public Property SystemConnection() As CSystemConnection
        Get
            Return mySystemConnection
        End Get
        Set(ByVal Value As CSystemConnection)
            mySystemConnection = Value
        End Set
    End Property
#End Region

    Public Function Copy() As CDeviceDetailInfo
        Dim objClone As New CDeviceDetailInfo

        With objClone
            ' Each part is copied by its own Copy method, so how deep the clone goes depends on
            ' those methods. Assigning through the properties replaces the parts the new instance
            ' created by default.
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            .LoadingOption = Me.LoadingOption.Copy()
            .ControllerInfList = Me.ControllerInfList.Copy()
            .SupportFunction = Me.SupportFunction.Copy()
            ' When Sensor is Nothing, the clone keeps its own Sensor field, which has no
            ' initializer. Nothing is therefore kept, not replaced with an empty object.
            If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
            .ExtensionFunction = Me.ExtensionFunction.Copy()
            .SystemConnection = Me.SystemConnection.Copy()
        End With

        Return objClone
    End Function

    ''' <summary>
    ''' When the argument is typed as CDeviceDetailInfo, this overload is chosen over Object.Equals.
    ''' Through an Object reference, only reference equality applies.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        Dim objTarget As CDeviceDetailInfo = objInfo

        If Me.DeviceGeneralInfo.Equals(objTarget.DeviceGeneralInfo) = False Then Return False
        If Me.LoadingOption.Equals(objTarget.LoadingOption) = False Then Return False
        If Me.ControllerInfList.Equals(objTarget.ControllerInfList) = False Then Return False
        If Me.SupportFunction.Equals(objTarget.SupportFunction) = False Then Return False
        ' If both Sensors are Nothing, the references are identical and the check passes. If only
        ' one is Nothing, IsNot is True and the result is False. Sensor.Equals runs only when both
        ' Sensors are set, so it is never called on Nothing.
        If Me.Sensor Is Nothing OrElse objTarget.Sensor Is Nothing Then
            If Me.Sensor IsNot objTarget.Sensor Then Return False
        ElseIf Me.Sensor.Equals(objTarget.Sensor) = False Then
            Return False
        End If
        If Me.ExtensionFunction.Equals(objTarget.ExtensionFunction) = False Then Return False
        If Me.SystemConnection.Equals(objTarget.SystemConnection) = False Then Return False

        Return True
    End Function
End Class
End Namespace
