Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.DetailInfo
Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>detail info of device</summary>
    ''' <remarks>　</remarks>
    Public Class CDeviceDetailInfo
        ''' <summary>Device General Info</summary>
        ''' <remarks>　</remarks>
        Private myDeviceGeneralInfo As New CDeviceGeneralInfo
        ''' <summary>LoadingOption</summary>
        ''' <remarks>　</remarks>
        Private myLoadingOption As New CLoadingOption
        ''' <summary>ControllerInf List</summary>
        ''' <remarks>　</remarks>
        Private myControllerInfList As New CControllerInfList
        ''' <summary>Supported Function</summary>
        ''' <remarks>　</remarks>
        Private mySupportFunction As New CSupportFunction
        ''' <summary>Sensor</summary>
        ''' <remarks>　</remarks>
        Private mySensor As CSensor
        ''' <summary>Extension Function</summary>
        ''' <remarks>　</remarks>
        Private myExtensionFunction As New CExtensionFunction
        ''' <summary>SystemConnection</summary>
        ''' <remarks>　</remarks>
        Private mySystemConnection As New CSystemConnection

        ''' <summary>Device General Info</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As CDeviceGeneralInfo)
                ' Nothing is accepted here, but Copy and Equals then throw a
                ' NullReferenceException when they call this part's members; the same holds for
                ' every setter in this class.
                myDeviceGeneralInfo = Value
            End Set
        End Property

        ''' <summary>Loading Option</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property

        ''' <summary>ControllerInf List</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property

        ''' <summary>Supported Function</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property

        ''' <summary>Sensor</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property Sensor() As CSensor
            Get
                ' Unlike the other parts, this field has no initializer, so Sensor returns Nothing
                ' until a value is assigned.
                Return mySensor
            End Get
            Set(ByVal Value As CSensor)
                mySensor = Value
            End Set
        End Property

        ''' <summary>Extension Function</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property

        ''' <summary>System Connection</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property SystemConnection() As CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal Value As CSystemConnection)
                mySystemConnection = Value
            End Set
        End Property

        ''' <summary>copy method</summary>
        ''' <returns>　</returns>
        ''' <remarks>　</remarks>
        Public Function Copy() As CDeviceDetailInfo
            ' The new instance builds default parts in its constructor, and each one is then
            ' replaced by the source part's Copy. How deep the result is depends on each part's
            ' own Copy.
            Dim objInfo As New CDeviceDetailInfo
            With objInfo
                                .DeviceGeneralInfo = DeviceGeneralInfo.Copy
                .LoadingOption = LoadingOption.Copy
                .ControllerInfList = ControllerInfList.Copy
                .SupportFunction = SupportFunction.Copy
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
                .ExtensionFunction = ExtensionFunction.Copy
                .SystemConnection = SystemConnection.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>equals operator method</summary>
        ''' <param name="objInfo">target class</param>
        ''' <returns>　</returns>
        ''' <remarks>　</remarks>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' If objInfo is Nothing, the first member access throws a NullReferenceException
            ' instead of returning False.
            With objInfo
                ' Comparison stops at the first part that differs. A call made through an
                ' Object-typed reference goes to Object.Equals and skips this field-by-field
                ' check.
                If Not DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False

                If Not LoadingOption.Equals(.LoadingOption) Then Return False

                If Not ControllerInfList.Equals(.ControllerInfList) Then Return False

                If Not SupportFunction.Equals(.SupportFunction) Then Return False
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
