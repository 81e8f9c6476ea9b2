' Groups the detailed settings of one device into seven child objects and gives the group a deep
' Copy and a field-by-field Equals. Six children are created with the object, while Sensor may
' stay Nothing, and both Copy and Equals handle that case separately from the others. Equals
' checks the children in declaration order and returns at the first one that differs.
Namespace AdminSetting
Public Class CDeviceDetailInfo
    ''' <summary>
    ''' These children start as new instances, and Copy and Equals call them without a Nothing
    ''' check, so assigning Nothing through a setter makes those methods throw.
    ''' </summary>
    Private myDeviceGeneralInfo As New DetailInfo.CDeviceGeneralInfo
    Private myLoadingOption As New DetailInfo.CLoadingOption
    Private myControllerInfList As New DetailInfo.CControllerInfList
    Private mySupportFunction As New DetailInfo.CSupportFunction
    ''' <summary>
    ''' Sensor starts as Nothing. Copy and Equals handle a Nothing Sensor.
    ''' </summary>
    Private mySensor As DetailInfo.CSensor
    Private myExtensionFunction As New DetailInfo.CExtensionFunction
    Private mySystemConnection As New DetailInfo.CSystemConnection


    Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
        Get
            Return Me.myDeviceGeneralInfo
        End Get
        Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
            Me.myDeviceGeneralInfo = Value
        End Set
    End Property

    Public Property LoadingOption() As DetailInfo.CLoadingOption
        Get
            Return Me.myLoadingOption
        End Get
        Set(ByVal Value As DetailInfo.CLoadingOption)
            Me.myLoadingOption = Value
        End Set
    End Property

    Public Property ControllerInfList() As DetailInfo.CControllerInfList
        Get
            Return Me.myControllerInfList
        End Get
        Set(ByVal Value As DetailInfo.CControllerInfList)
            Me.myControllerInfList = Value
        End Set
    End Property

    Public Property SupportFunction() As DetailInfo.CSupportFunction
        Get
            Return Me.mySupportFunction
        End Get
        Set(ByVal Value As DetailInfo.CSupportFunction)
            Me.mySupportFunction = Value
        End Set
    End Property

    Public Property Sensor() As DetailInfo.CSensor
        Get
            Return Me.mySensor
        End Get
        Set(ByVal Value As DetailInfo.CSensor)
            Me.mySensor = Value
        End Set
    End Property

    Public Property ExtensionFunction() As DetailInfo.CExtensionFunction
        Get
            Return Me.myExtensionFunction
        End Get
        Set(ByVal Value As DetailInfo.CExtensionFunction)
            Me.myExtensionFunction = Value
        End Set
    End Property

    Public Property SystemConnection() As DetailInfo.CSystemConnection
        Get
            Return Me.mySystemConnection
        End Get
        Set(ByVal Value As DetailInfo.CSystemConnection)
            Me.mySystemConnection = Value
        End Set
    End Property

    Public Function Copy() As CDeviceDetailInfo
        Dim obj As New CDeviceDetailInfo
        With obj
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            .LoadingOption = Me.LoadingOption.Copy()
            .ControllerInfList = Me.ControllerInfList.Copy()
            .SupportFunction = Me.SupportFunction.Copy()
            ' When Sensor is Nothing, the new object's Sensor is left unset and so stays Nothing,
            ' which means the copy still equals the original.
            If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
            .ExtensionFunction = Me.ExtensionFunction.Copy()
            .SystemConnection = Me.SystemConnection.Copy()
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        ' objInfo must not be Nothing, because the first member access on it would throw a
        ' NullReferenceException.
        With objInfo
            If (Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False) Then Return False
            If (Me.LoadingOption.Equals(.LoadingOption) = False) Then Return False
            If (Me.ControllerInfList.Equals(.ControllerInfList) = False) Then Return False
            If (Me.SupportFunction.Equals(.SupportFunction) = False) Then Return False
            ' If either Sensor is Nothing, IsNot compares references: both Nothing counts as equal
            ' and the check moves on, while Me.Sensor Nothing with .Sensor set (or the reverse)
            ' returns False; CSensor.Equals is used only when both exist.
            If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                If Me.Sensor IsNot .Sensor Then Return False
            ElseIf (Me.Sensor.Equals(.Sensor) = False) Then
                Return False
            End If
            If (Me.ExtensionFunction.Equals(.ExtensionFunction) = False) Then Return False
            If (Me.SystemConnection.Equals(.SystemConnection) = False) Then Return False
        End With
        ' Reached only when all seven children matched.
        Return True
    End Function
End Class
End Namespace
