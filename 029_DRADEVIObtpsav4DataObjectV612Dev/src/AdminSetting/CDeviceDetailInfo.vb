' Groups a device's detailed settings into seven parts from the DetailInfo namespace, with one
' property for each part. Copy and Equals visit the parts in a fixed order and hand each one to
' its own Copy or Equals, so the real work of copying and comparing is done by the part classes.
' Sensor is the only optional part: it starts as Nothing while the other six are created on
' construction, and both Copy and Equals accept a missing Sensor. The other six parts must stay
' non-Nothing for these calls to work.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting
Public Class CDeviceDetailInfo
    Private myDeviceGeneralInfo As New DetailInfo.CDeviceGeneralInfo
    Private myLoadingOption As New DetailInfo.CLoadingOption
    Private myControllerInfList As New DetailInfo.CControllerInfList
    Private mySupportFunction As New DetailInfo.CSupportFunction
    ''' <summary>
    ''' Unlike the other parts, this one is not created on construction, so it stays Nothing until a
    ''' caller sets it.
    ''' </summary>
    Private mySensor As DetailInfo.CSensor
    Private myExtensionFunction As New DetailInfo.CExtensionFunction
    Private mySystemConnection As New DetailInfo.CSystemConnection

    Public Property DeviceGeneralInfo As DetailInfo.CDeviceGeneralInfo
        Get
            Return myDeviceGeneralInfo
        End Get
        Set(value As DetailInfo.CDeviceGeneralInfo)
            myDeviceGeneralInfo = value
        End Set
    End Property

    Public Property LoadingOption As DetailInfo.CLoadingOption
        Get
            Return myLoadingOption
        End Get
        Set(value As DetailInfo.CLoadingOption)
            myLoadingOption = value
        End Set
    End Property

    Public Property ControllerInfList As DetailInfo.CControllerInfList
        Get
            Return myControllerInfList
        End Get
        Set(value As DetailInfo.CControllerInfList)
            myControllerInfList = value
        End Set
    End Property

    Public Property SupportFunction As DetailInfo.CSupportFunction
        Get
            Return mySupportFunction
        End Get
        Set(value As DetailInfo.CSupportFunction)
            mySupportFunction = value
        End Set
    End Property

    Public Property Sensor As DetailInfo.CSensor
        Get
            Return mySensor
        End Get
        Set(value As DetailInfo.CSensor)
            mySensor = value
        End Set
    End Property

    Public Property ExtensionFunction As DetailInfo.CExtensionFunction
        Get
            Return myExtensionFunction
        End Get
        Set(value As DetailInfo.CExtensionFunction)
            myExtensionFunction = value
        End Set
    End Property

    Public Property SystemConnection As DetailInfo.CSystemConnection
        Get
            Return mySystemConnection
        End Get
        Set(value As DetailInfo.CSystemConnection)
            mySystemConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Each part is copied by its own Copy, and these copies replace the parts that New
    ''' CDeviceDetailInfo created.
    ''' </summary>
    Public Function Copy() As CDeviceDetailInfo
        Dim ObjCopy As New CDeviceDetailInfo
        With ObjCopy
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
            .LoadingOption = Me.LoadingOption.Copy
            .ControllerInfList = Me.ControllerInfList.Copy
            .SupportFunction = Me.SupportFunction.Copy
            ' A missing Sensor stays missing: the copy keeps its default Nothing, and Copy is
            ' never called on Nothing.
            If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
            .ExtensionFunction = Me.ExtensionFunction.Copy
            .SystemConnection = Me.SystemConnection.Copy
        End With
        Copy = ObjCopy
    End Function

    ''' <summary>
    ''' Returns False at the first part that differs, checked in declaration order; objInfo itself
    ''' must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        With objInfo
            If Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then
                Return False
            End If
            If Me.LoadingOption.Equals(.LoadingOption) = False Then
                Return False
            End If
            If Me.ControllerInfList.Equals(.ControllerInfList) = False Then
                Return False
            End If
            If Me.SupportFunction.Equals(.SupportFunction) = False Then
                Return False
            End If
            ' If either Sensor is Nothing, the two match only when both are Nothing. For example,
            ' Nothing against a set Sensor returns False, while Nothing against Nothing goes on to
            ' ExtensionFunction.
            If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                If Me.Sensor IsNot .Sensor Then Return False
            ElseIf Me.Sensor.Equals(.Sensor) = False Then
                Return False
            End If
            If Me.ExtensionFunction.Equals(.ExtensionFunction) = False Then
                Return False
            End If
            If Me.SystemConnection.Equals(.SystemConnection) = False Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
