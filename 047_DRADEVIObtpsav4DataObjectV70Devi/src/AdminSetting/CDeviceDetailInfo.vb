' Bundles a device's detail settings into one object that can be copied and compared as a whole.
' All parts but Sensor start as new empty objects, and Sensor starts as Nothing until a caller
' sets it. Copy and Equals go through the parts in the same fixed order and hand each part to its
' own Copy or Equals. Equals returns False at the first part that differs, so later parts are not
' examined.
Imports System

Namespace AdminSetting
    Public Class CDeviceDetailInfo

#Region "Property"

#Region "DeviceGeneralInfo"
        Private myDeviceGeneralInfo As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        Public Property DeviceGeneralInfo() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = value
            End Set
        End Property
#End Region

#Region "LoadingOption"
        Private myLoadingOption As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CLoadingOption
        Public Property LoadingOption() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CLoadingOption)
                myLoadingOption = value
            End Set
        End Property
#End Region

#Region "ControllerInfList"
        Private myControllerInfList As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CControllerInfList
        Public Property ControllerInfList() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CControllerInfList)
                myControllerInfList = value
            End Set
        End Property
#End Region

#Region "SupportFunction"
        Private mySupportFunction As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CSupportFunction
        Public Property SupportFunction() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CSupportFunction)
                mySupportFunction = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Sensor starts as Nothing. Copy and Equals handle a Nothing Sensor.
        ''' </summary>
        Private mySensor As DetailInfo.CSensor
        Public Property Sensor() As DetailInfo.CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As DetailInfo.CSensor)
                mySensor = value
            End Set
        End Property

#Region "ExtensionFunction"
        Private myExtensionFunction As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CExtensionFunction
        Public Property ExtensionFunction() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property
#End Region

#Region "SystemConnection"
        Private mySystemConnection As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CSystemConnection
        Public Property SystemConnection() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.CSystemConnection)
                mySystemConnection = value
            End Set
        End Property
#End Region

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Field initializers run before this body, so a new instance already holds six empty parts
        ''' and a Nothing Sensor.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        Public Function Copy() As CDeviceDetailInfo
            ' The new instance already holds fresh empty parts from its initializers, and each
            ' assignment below replaces one of them with a copy of the source's part.
            Dim oCopy As New CDeviceDetailInfo
            ' Every part goes through its own Copy. Any of these properties but Sensor set to
            ' Nothing makes this throw NullReferenceException.
            oCopy.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
            oCopy.LoadingOption = Me.LoadingOption.Copy
            oCopy.ControllerInfList = Me.ControllerInfList.Copy
            oCopy.SupportFunction = Me.SupportFunction.Copy
            ' When the source has no sensor, the copy's Sensor keeps its initial Nothing, so the
            ' copy matches the source.
            If Me.Sensor IsNot Nothing Then oCopy.Sensor = Me.Sensor.Copy
            oCopy.ExtensionFunction = Me.ExtensionFunction.Copy
            oCopy.SystemConnection = Me.SystemConnection.Copy
            Return oCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads its properties directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            With objInfo
                If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False
                If Not Me.LoadingOption.Equals(.LoadingOption) Then Return False
                If Not Me.ControllerInfList.Equals(.ControllerInfList) Then Return False
                If Not Me.SupportFunction.Equals(.SupportFunction) Then Return False
                ' If either side lacks a sensor, the two match only when both are Nothing. For
                ' example, Nothing against Nothing moves on to ExtensionFunction, and Nothing
                ' against a set sensor returns False. Neither case calls Equals on Nothing.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf Not Me.Sensor.Equals(.Sensor) Then
                    Return False
                End If
                ' This is reached only when every earlier part, Sensor included, has matched.
                If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then Return False
                If Not Me.SystemConnection.Equals(.SystemConnection) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
