' Groups a device's detail settings into seven sub-objects, each exposed through a property whose
' setter accepts any value unchecked. Copy and Equals walk the members in the same order,
' delegating to each member's own Copy and Equals. Sensor is the exception: it starts as Nothing
' while the other six are created with the object, so both methods handle it apart from the rest.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo

Namespace AdminSetting
''' <summary>
''' 機器情報
''' </summary>
''' <remarks></remarks>
Public Class CDeviceDetailInfo

#Region "プロパティ"
    ''' <summary>
    ''' Each field initialized with New is non-Nothing on a fresh object, which Copy and Equals rely
    ''' on because they call these members without a check.
    ''' </summary>
    Private myDeviceGeneralInfo As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
    Private myLoadingOption As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CLoadingOption
    Private myControllerInfList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CControllerInfList
    Private mySupportFunction As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSupportFunction
    ''' <summary>
    ''' No New here, so Sensor stays Nothing until a caller assigns it; Nothing is a valid state for
    ''' this member alone.
    ''' </summary>
    Private mySensor As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSensor
    Private myExtensionFunction As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CExtensionFunction
    Private mySystemConnection As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSystemConnection

    Public Property DeviceGeneralInfo() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        Get
            Return Me.myDeviceGeneralInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
            Me.myDeviceGeneralInfo = value
        End Set
    End Property

    Public Property LoadingOption() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CLoadingOption
        Get
            Return Me.myLoadingOption
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CLoadingOption)
            Me.myLoadingOption = value
        End Set
    End Property

    Public Property ControllerInfList() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CControllerInfList
        Get
            Return Me.myControllerInfList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CControllerInfList)
            Me.myControllerInfList = value
        End Set
    End Property

    Public Property SupportFunction() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSupportFunction
        Get
            Return Me.mySupportFunction
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSupportFunction)
            Me.mySupportFunction = value
        End Set
    End Property

    ''' <summary>
    ''' May return Nothing, unlike the other six getters on a fresh object, so callers must check
    ''' before using the result.
    ''' </summary>
    Public Property Sensor() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSensor
        Get
            Return Me.mySensor
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSensor)
            Me.mySensor = value
        End Set
    End Property

    Public Property ExtensionFunction() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CExtensionFunction
        Get
            Return Me.myExtensionFunction
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CExtensionFunction)
            Me.myExtensionFunction = value
        End Set
    End Property

    Public Property SystemConnection() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSystemConnection
        Get
            Return Me.mySystemConnection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CSystemConnection)
            Me.mySystemConnection = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()

    End Sub

    ''' <summary>
    ''' その時点で生成されたオブジェクトを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceDetailInfo
        ' Builds a new object and replaces each of the seven members below with that member's own
        ' Copy, so editing the result does not change this object.
        Dim info As New CDeviceDetailInfo
        'プロパティ
        With info
            ' Each member other than Sensor must be non-Nothing here; such a member set to Nothing
            ' through its property makes Copy throw NullReferenceException.
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            .LoadingOption = Me.LoadingOption.Copy()
            .ControllerInfList = Me.ControllerInfList.Copy()
            .SupportFunction = Me.SupportFunction.Copy()
            ' When Sensor is Nothing the copy keeps its own Sensor, which is also Nothing because
            ' that field has no initializer, so the two objects still compare equal.
            If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
            .ExtensionFunction = Me.ExtensionFunction.Copy()
            .SystemConnection = Me.SystemConnection.Copy()
        End With

        Return info
    End Function

    ''' <summary>
    ''' 各項目が同じ内容であるか判定
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        ' objInfo must not be Nothing; its members are read inside the With block with no check
        ' first, and the first mismatch returns False without looking at later members.
        With objInfo
            '機器情報基本設定
            If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then
                Return False
            End If
            'ローディングオプション
            If Not Me.LoadingOption.Equals(.LoadingOption) Then
                Return False
            End If
            'コントローラー情報
            If Not Me.ControllerInfList.Equals(.ControllerInfList) Then
                Return False
            End If
            'サポート機能
            If Not Me.SupportFunction.Equals(.SupportFunction) Then
                Return False
            End If
            ' Trace: both Sensors Nothing gives IsNot False and falls through as equal; one
            ' Nothing and one set gives IsNot True and returns False; both set goes to the ElseIf
            ' and compares them with the sensor's Equals.
            If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                If Me.Sensor IsNot .Sensor Then Return False
            ElseIf Not Me.Sensor.Equals(.Sensor) Then
                Return False
            End If
            '拡張機能
            If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then
                Return False
            End If
            'システム連携
            If Not Me.SystemConnection.Equals(.SystemConnection) Then
                Return False
            End If

        End With

        ' Reached only when all seven compared members match.
        Return True
    End Function

End Class
End Namespace
