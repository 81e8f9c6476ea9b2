' Groups the detailed settings of one device into seven parts and copies or compares them as a
' unit. Six parts are created with the object, while Sensor starts as Nothing and is the only part
' that Copy and Equals treat as optional. Both methods call each part's own Copy and Equals in a
' fixed order, so how deep they go and how they compare comes from those types.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.DetailInfo

Namespace AdminSetting
    Public Class CDeviceDetailInfo
        Private myDeviceGeneralInfo As New CDeviceGeneralInfo
        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As CDeviceGeneralInfo)
                myDeviceGeneralInfo = value
            End Set
        End Property

        Private myLoadingOption As New CLoadingOption
        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As CLoadingOption)
                myLoadingOption = value
            End Set
        End Property

        Private myControllerInfList As New CControllerInfList
        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As CControllerInfList)
                myControllerInfList = value
            End Set
        End Property

        Private mySupportFunction As New CSupportFunction
        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As CSupportFunction)
                mySupportFunction = value
            End Set
        End Property

        ''' <summary>
        ''' No initialiser, unlike the other parts: Sensor stays Nothing until it is assigned, and
        ''' Copy and Equals check for that before using it.
        ''' </summary>
        Private mySensor As CSensor
        Public Property Sensor() As CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As CSensor)
                mySensor = value
            End Set
        End Property

        Private myExtensionFunction As New CExtensionFunction
        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property

        Private mySystemConnection As New CSystemConnection
        Public Property SystemConnection() As CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal value As CSystemConnection)
                mySystemConnection = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds the new object from each part's Copy in declaration order; the other six parts
        ''' must be non-Nothing here.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            Dim objRes As New CDeviceDetailInfo
            With objRes
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
                .LoadingOption = Me.LoadingOption.Copy
                .ControllerInfList = Me.ControllerInfList.Copy
                .SupportFunction = Me.SupportFunction.Copy
                ' Copied only when present; otherwise the new object keeps its own Nothing,
                ' matching the source.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
                .ExtensionFunction = Me.ExtensionFunction.Copy
                .SystemConnection = Me.SystemConnection.Copy
            End With
            Return objRes
        End Function

        ''' <summary>
        ''' Returns False at the first part that differs, in the same order Copy uses; objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            With objInfo
                If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then
                    Return False
                End If
                If Not Me.LoadingOption.Equals(.LoadingOption) Then
                    Return False
                End If
                If Not Me.ControllerInfList.Equals(.ControllerInfList) Then
                    Return False
                End If
                If Not Me.SupportFunction.Equals(.SupportFunction) Then
                    Return False
                End If
                ' If both are Nothing, IsNot gives False and comparison continues; if only one is
                ' Nothing, the objects are unequal. CSensor's Equals is called only when both are
                ' set.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf Not Me.Sensor.Equals(.Sensor) Then
                    Return False
                End If
                If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then
                    Return False
                End If
                If Not Me.SystemConnection.Equals(.SystemConnection) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
