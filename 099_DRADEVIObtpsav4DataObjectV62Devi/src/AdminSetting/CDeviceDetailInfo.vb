' Groups the detailed device description into seven parts held in fields, each exposed by a plain
' get/set property. Copy builds a new object from each part's own Copy, and Equals walks the same
' parts in the same order, so a part added to the class needs a line in both. Sensor is the one
' part with no default object, so it is Nothing until set, and both methods handle it apart from
' the rest.
Namespace AdminSetting

    Public Class CDeviceDetailInfo

        Private myDeviceGeneralInfo As New DetailInfo.CDeviceGeneralInfo
        Private myLoadingOption As New DetailInfo.CLoadingOption
        Private myControllerInfList As New DetailInfo.CControllerInfList
        Private mySupportFunction As New DetailInfo.CSupportFunction
        ''' <summary>
        ''' Unlike the other fields this one is not created with New, so a new CDeviceDetailInfo has
        ''' no Sensor until one is assigned.
        ''' </summary>
        Private mySensor As DetailInfo.CSensor
        Private myExtensionFunction As New DetailInfo.CExtensionFunction
        Private mySystemConnection As New DetailInfo.CSystemConnection

        Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property
        Public Property LoadingOption() As DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As DetailInfo.CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property
        Public Property ControllerInfList() As DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As DetailInfo.CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property
        Public Property SupportFunction() As DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As DetailInfo.CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property
        Public Property Sensor() As DetailInfo.CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal Value As DetailInfo.CSensor)
                mySensor = Value
            End Set
        End Property
        Public Property ExtensionFunction() As DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As DetailInfo.CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property
        Public Property SystemConnection() As DetailInfo.CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal Value As DetailInfo.CSystemConnection)
                mySystemConnection = Value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing Sensor stays Nothing on the copy.
        ''' Every other part must be non-Nothing, or this throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            ' The parts this constructor creates are replaced below with copies, except Sensor,
            ' which is assigned only when the source has one.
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


        ''' <summary>
        ''' objInfo must not be Nothing. The check returns at the first part that differs.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

            With objInfo
                ' Each part's own Equals decides equality, and it is called on this object's part,
                ' so a Nothing part here throws while a Nothing part in objInfo is left to that
                ' Equals.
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
                ' If either side has no Sensor, the two are equal only when both are Nothing: this
                ' side Nothing against a non-Nothing Sensor gives False, while both Nothing goes
                ' on to ExtensionFunction. Sensor.Equals runs only when both exist, so it is never
                ' called on Nothing or given Nothing.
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

    End Class

End Namespace
