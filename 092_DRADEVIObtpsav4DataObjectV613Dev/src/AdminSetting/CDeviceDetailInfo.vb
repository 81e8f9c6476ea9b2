' Groups seven parts of device detail data, each exposed as a read-write property over a private
' field. Six fields are created with New at declaration. The Sensor field starts as Nothing, and
' Copy and Equals treat it as optional, unlike the other parts. Both Copy and Equals pass the work
' to each part's own Copy and Equals, so any new part needs a line in each to keep them in step.
Namespace AdminSetting
    Public Class CDeviceDetailInfo
        Private myDeviceGeneralInfo As New DetailInfo.CDeviceGeneralInfo
        Private myLoadingOption As New DetailInfo.CLoadingOption
        Private myControllerInfList As New DetailInfo.CControllerInfList
        Private mySupportFunction As New DetailInfo.CSupportFunction
        ''' <summary>
        ''' Without New this field stays Nothing until Sensor is set, so code that reads Sensor must
        ''' check for Nothing.
        ''' </summary>
        Private mySensor As DetailInfo.CSensor
        Private myExtensionFunction As New DetailInfo.CExtensionFunction
        Private mySystemConnection As New DetailInfo.CSystemConnection

        Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
                ' The setters accept Nothing, but Copy and Equals then fail for every part except
                ' Sensor.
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
        ''' Each part is replaced by its own Copy, so the result shares no part objects with this
        ''' instance. A Nothing Sensor stays Nothing; the six other parts
        ''' must be non-Nothing here.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            ' The new instance already holds default parts from its field initializers. Each line
            ' below replaces one of them with a copy of this instance's part.
            Dim objInfo As New CDeviceDetailInfo
            objInfo.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            objInfo.LoadingOption = Me.LoadingOption.Copy()
            objInfo.ControllerInfList = Me.ControllerInfList.Copy()
            objInfo.SupportFunction = Me.SupportFunction.Copy()
            If Me.Sensor IsNot Nothing Then objInfo.Sensor = Me.Sensor.Copy()
            objInfo.ExtensionFunction = Me.ExtensionFunction.Copy()
            objInfo.SystemConnection = Me.SystemConnection.Copy()
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the parts in declaration order and stops at the first mismatch. objInfo and
        ''' every compared part but Sensor must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' Inside the With block, names that start with a dot refer to objInfo's parts, while
            ' Me refers to this instance.
            With objInfo
                ' Each check calls Equals on this instance's part with the other's part, so each
                ' part class defines what counts as equal.
                If (Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False) Then
                    Return False
                End If
                If (Me.LoadingOption.Equals(.LoadingOption) = False) Then
                    Return False
                End If
                If (Me.ControllerInfList.Equals(.ControllerInfList) = False) Then
                    Return False
                End If
                If (Me.SupportFunction.Equals(.SupportFunction) = False) Then
                    Return False
                End If
                ' If either Sensor is Nothing, the two match only when both are. Nothing against
                ' Nothing moves on to ExtensionFunction, while Nothing against a set sensor
                ' returns False.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    ' IsNot compares references, so when one side is Nothing this is True unless
                    ' both are Nothing.
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf (Me.Sensor.Equals(.Sensor) = False) Then
                    Return False
                End If
                If (Me.ExtensionFunction.Equals(.ExtensionFunction) = False) Then
                    Return False
                End If
                If (Me.SystemConnection.Equals(.SystemConnection) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
