' Bundles six detail objects from the AdminSetting.DetailInfo namespace into one record. Copy
' fills a new record from each member's own Copy, and Equals asks each member's own Equals in a
' fixed order. Sensor is the only member whose field has no initializer, so it can be Nothing, and
' both Copy and Equals handle that case. Every other member starts as a new object and is used
' without a Nothing check.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo


Namespace AdminSetting
Public Class CDeviceDetailInfo

#Region "Promotion"

#End Region

#Region "Variable"

#End Region

#Region "Property"
    Public Property DeviceGeneralInfo() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        Get
            Return myDeviceGeneralInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
            myDeviceGeneralInfo = value
        End Set
    End Property
    ''' <summary>
    ''' Created here so that Copy and Equals can call members on it straight away. Assigning Nothing
    ''' through the property would make both fail.
    ''' </summary>
    Private myDeviceGeneralInfo As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo()

    Public Property LoadingOption() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CLoadingOption
        Get
            Return myLoadingOption
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CLoadingOption)
            myLoadingOption = value
        End Set
    End Property
    Private myLoadingOption As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CLoadingOption()

    Public Property ControllerInfList() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CControllerInfList
        Get
            Return myControllerInfList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CControllerInfList)
            myControllerInfList = value
        End Set
    End Property
    Private myControllerInfList As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CControllerInfList()

    Public Property SupportFunction() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CSupportFunction
        Get
            Return mySupportFunction
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CSupportFunction)
            mySupportFunction = value
        End Set
    End Property
    Private mySupportFunction As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CSupportFunction()

    Public Property Sensor() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CSensor
        Get
            Return mySensor
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CSensor)
            mySensor = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other fields, this one has no New, so it stays Nothing until a caller assigns a
    ''' CSensor.
    ''' </summary>
    Private mySensor As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CSensor

    Public Property ExtensionFunction() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CExtensionFunction
        Get
            Return myExtensionFunction
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CExtensionFunction)
            myExtensionFunction = value
        End Set
    End Property
    Private myExtensionFunction As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.CExtensionFunction()

#End Region

#Region "Constractor"
    ''' <summary>
    ''' Has no body: every member except Sensor gets its object from its field initializer.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CDeviceDetailInfo
        Dim objCopy As New CDeviceDetailInfo()
        With objCopy
            ' Replaces each default object of the new record with the result of the matching
            ' member's Copy.
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            .LoadingOption = Me.LoadingOption.Copy()
            .ControllerInfList = Me.ControllerInfList.Copy()
            .SupportFunction = Me.SupportFunction.Copy()
            ' When Sensor is Nothing the step is skipped, and the new record's Sensor stays
            ' Nothing from its field declaration.
            If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
            .ExtensionFunction = Me.ExtensionFunction.Copy()
        End With
        Return objCopy
    End Function
#End Region

#Region "Equals"
    Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        ' The argument must not be Nothing. Members are compared in declaration order, and the
        ' method returns at the first one that differs.
        Dim obj As CDeviceDetailInfo = objInfo
        If Me.DeviceGeneralInfo.Equals(obj.DeviceGeneralInfo) = False Then Return False
        If Me.LoadingOption.Equals(obj.LoadingOption) = False Then Return False
        If Me.ControllerInfList.Equals(obj.ControllerInfList) = False Then Return False
        If Me.SupportFunction.Equals(obj.SupportFunction) = False Then Return False
        ' When either Sensor is missing, only reference identity is checked. Both Nothing passes;
        ' one Nothing and one set returns False. When both are set, CSensor's own Equals decides.
        If Me.Sensor Is Nothing OrElse obj.Sensor Is Nothing Then
            If Me.Sensor IsNot obj.Sensor Then Return False
        ElseIf Me.Sensor.Equals(obj.Sensor) = False Then
            Return False
        End If
        ' ExtensionFunction is compared only after the Sensor check has passed.
        If Me.ExtensionFunction.Equals(obj.ExtensionFunction) = False Then Return False



        Return True
    End Function

#End Region


End Class
End Namespace
