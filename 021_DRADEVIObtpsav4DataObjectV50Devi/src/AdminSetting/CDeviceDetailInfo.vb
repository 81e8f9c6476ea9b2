' Bundles seven detail sections of the device admin settings and gives them a deep Copy and a
' section-by-section Equals. Both methods visit the sections in the same order and delegate to
' each section's own Copy and Equals. Adding a section therefore means updating the field, the
' property, Copy and Equals together. Sensor is the one section both methods branch on, and a
' Nothing Sensor on both sides counts as equal.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.DetailInfo

Namespace AdminSetting
    ''' <summary>
    ''' Groups the device detail sections into one object. Each section that Copy and Equals use,
    ''' except Sensor, starts as a fresh instance, so both methods can call into it directly. A setter
    ''' that assigns Nothing to any other section makes them throw.
    ''' </summary>
    Public Class CDeviceDetailInfo
        Private myDeviceGeneralInfo As New CDeviceGeneralInfo
        Private myLoadingOption As New CLoadingOption
        Private myControllerInfList As New CControllerInfList
        Private mySupportFunction As New CSupportFunction
        ''' <summary>
        ''' Has no initializer, and Copy and Equals treat Nothing here as a valid, absent value.
        ''' </summary>
        Private mySensor As CSensor
        Private myExtensionFunction As New CExtensionFunction
        Private mySystemConnection As New CSystemConnection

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

        ''' <summary>
        ''' Unlike the other setters, assigning Nothing here is handled by Copy and Equals.
        ''' </summary>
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

        'Default Constructer
        Public Sub New()
        End Sub

        '----------------------------------------------------------------
        '　データコピーメソッド
        '----------------------------------------------------------------
        Public Function Copy() As CDeviceDetailInfo
            ' The new instance already holds fresh sections, and each assignment replaces one of
            ' them with a copy of this instance's section.
            Dim data As CDeviceDetailInfo = New CDeviceDetailInfo
            With data
                .DeviceGeneralInfo = DeviceGeneralInfo.Copy
                .LoadingOption = LoadingOption.Copy
                .ControllerInfList = ControllerInfList.Copy
                .SupportFunction = SupportFunction.Copy
                ' When Sensor is Nothing, the copy keeps its own Sensor, which is also Nothing.
                ' Absence carries over without a call on a null reference.
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
                .ExtensionFunction = ExtensionFunction.Copy
                .SystemConnection = SystemConnection.Copy
            End With
            Return data
        End Function

        ''' <summary>
        ''' Returns False at the first section that differs, in declaration order. A Nothing objInfo
        ''' throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            With objInfo
                If Not DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False
                If Not LoadingOption.Equals(.LoadingOption) Then Return False
                If Not ControllerInfList.Equals(.ControllerInfList) Then Return False
                If Not SupportFunction.Equals(.SupportFunction) Then Return False
                ' If either side is missing, they are equal only when both are missing, because
                ' IsNot compares references. This Sensor Nothing with the other one set gives
                ' False, while both Nothing moves on. When both are present, the comparison goes
                ' to Sensor.Equals.
                If Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Sensor IsNot .Sensor Then Return False
                ElseIf Not Sensor.Equals(.Sensor) Then
                    Return False
                End If
                If Not ExtensionFunction.Equals(.ExtensionFunction) Then Return False
                If Not SystemConnection.Equals(.SystemConnection) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
