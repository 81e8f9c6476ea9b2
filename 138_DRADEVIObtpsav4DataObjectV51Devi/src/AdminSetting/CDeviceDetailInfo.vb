' Gathers seven detail-setting objects into one device record, with every member except Sensor
' created by a field initializer before the constructor body runs. Copy and Equals walk the
' members in property order and pass each one to that member's own Copy or Equals, so the depth of
' copying and the meaning of equality come from those types. Equals stops at the first member that
' differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.DetailInfo

Namespace AdminSetting
    Public Class CDeviceDetailInfo
        Inherits Object

#Region "Property"

        ''' <summary>
        ''' Field initializers like this run when the object is constructed, so a new record does
        ''' not hold Nothing here and Copy and Equals can call the member without a check.
        ''' </summary>
        Private myDeviceGeneralInfo As New CDeviceGeneralInfo
        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property

        Private myLoadingOption As New CLoadingOption
        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As CLoadingOption)
                myLoadingOption = Value

            End Set
        End Property

        Private myControllerInfList As New CControllerInfList
        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property

        Private mySupportFunction As New CSupportFunction
        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As CSupportFunction)
                mySupportFunction = Value

            End Set
        End Property

        ''' <summary>
        ''' Unlike the other members, Sensor starts as Nothing. Copy and Equals handle a Nothing
        ''' Sensor.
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

        Private myExtensionFunction As New CExtensionFunction
        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property

        Private mySystemConnection As New CSystemConnection
        Public Property SystemConnection() As CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal Value As CSystemConnection)
                mySystemConnection = Value
            End Set
        End Property

#End Region

#Region "Function"
        ''' <summary>
        ''' Has no body; the members are set by their field initializers.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds the copy from each member's own Copy, in property order. A Nothing Sensor
        ''' stays Nothing.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            Dim objCopy As New CDeviceDetailInfo
            With objCopy
                ' Each assignment calls Copy on this object's member, so every member but Sensor
                ' must be set when Copy runs.
                .DeviceGeneralInfo = DeviceGeneralInfo.Copy
                .LoadingOption = LoadingOption.Copy
                .ControllerInfList = ControllerInfList.Copy
                .SupportFunction = SupportFunction.Copy
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
                .ExtensionFunction = ExtensionFunction.Copy
                .SystemConnection = SystemConnection.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' This overload takes CDeviceDetailInfo, not Object, so collections and code calling
        ''' Object.Equals still compare references. The argument must not be Nothing, since With
        ''' reads its members without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            With objInfo
                If DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then
                    Return False
                End If

                If LoadingOption.Equals(.LoadingOption) = False Then
                    Return False
                End If

                If ControllerInfList.Equals(.ControllerInfList) = False Then
                    Return False
                End If

                If SupportFunction.Equals(.SupportFunction) = False Then
                    Return False
                End If
                ' If either Sensor is Nothing, the two match only when both are: IsNot compares
                ' references, so Nothing against Nothing passes on to ExtensionFunction, while
                ' Nothing against a set Sensor returns False. Sensor.Equals is called only when
                ' both are set.
                If Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Sensor IsNot .Sensor Then Return False
                ElseIf Sensor.Equals(.Sensor) = False Then
                    Return False
                End If

                If ExtensionFunction.Equals(.ExtensionFunction) = False Then
                    Return False
                End If

                If SystemConnection.Equals(.SystemConnection) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
