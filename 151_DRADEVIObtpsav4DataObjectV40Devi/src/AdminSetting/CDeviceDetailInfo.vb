' Gathers six detail records of one device into one object that can be copied and compared as a
' whole. Each part has a type from the DetailInfo namespace and does its own copying and
' comparing; this class only calls their Copy and Equals in a fixed order. Every part except
' Sensor starts as a new instance. Sensor starts as Nothing, and both Copy and Equals branch on
' that case. Unlike the AdminInfo classes, no XmlType attribute sets a namespace here.
Namespace AdminSetting
    ''' <summary>
    ''' 機器詳細管理情報
    ''' </summary>
    Public Class CDeviceDetailInfo

        '装置の一般情報	
        Private myDeviceGeneralInfo As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        Public Property DeviceGeneralInfo() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
            Get
                Return myDeviceGeneralInfo
            End Get
        End Property
        'オプション(搭載オプション)	
        Private myLoadingOption As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CLoadingOption
        Public Property LoadingOption() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CLoadingOption
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CLoadingOption)
                myLoadingOption = Value
            End Set
            Get
                Return myLoadingOption
            End Get
        End Property
        '制御インタフェース(拡張カード情報)	
        Private myControllerInfList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CControllerInfList
        Public Property ControllerInfList() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CControllerInfList
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CControllerInfList)
                myControllerInfList = Value
            End Set
            Get
                Return myControllerInfList
            End Get
        End Property
        '対応機能	
        Private mySupportFunction As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSupportFunction
        Public Property SupportFunction() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSupportFunction
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSupportFunction)
                mySupportFunction = Value
            End Set
            Get
                Return mySupportFunction
            End Get
        End Property

        '端末センサー	
        Private mySensor As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSensor
        ''' <summary>
        ''' Unlike the other parts, this field has no New, so a fresh CDeviceDetailInfo has no
        ''' sensor until one is assigned. Code reading Sensor must allow for Nothing.
        ''' </summary>
        Public Property Sensor() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSensor
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSensor)
                mySensor = Value
            End Set
            Get
                Return mySensor
            End Get
        End Property

        '拡張機能
        Private myExtensionFunction As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CExtensionFunction
        Public Property ExtensionFunction() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CExtensionFunction
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CExtensionFunction)
                myExtensionFunction = Value
            End Set
            Get
                Return myExtensionFunction
            End Get
        End Property


        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CDeviceDetailInfo

            ' DeviceGeneralInfo, LoadingOption, ControllerInfList, SupportFunction and
            ' ExtensionFunction are copied through their own Copy methods. Writing Me. or leaving
            ' it out means the same here.
            Dim objNew As New CDeviceDetailInfo()
            ' A part other than Sensor that has been set to Nothing makes its line here throw
            ' NullReferenceException; only Sensor is guarded.
            With objNew
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
                .LoadingOption = Me.LoadingOption.Copy()
                .ControllerInfList = ControllerInfList.Copy()
                .SupportFunction = SupportFunction.Copy()
                ' A source without a sensor yields a copy whose Sensor is also Nothing, so Equals
                ' between the two still treats them as matching.
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy()
                .ExtensionFunction = ExtensionFunction.Copy()
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

            ' objInfo must not be Nothing, and each member on this side other than Sensor must be
            ' non-Nothing because its own Equals is called on it. Comparison stops at the first member
            ' that differs.
            With objInfo
                If Not DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then
                    Return False
                ElseIf Not LoadingOption.Equals(.LoadingOption) Then
                    Return False
                ElseIf Not ControllerInfList.Equals(.ControllerInfList) Then
                    Return False
                ElseIf Not SupportFunction.Equals(.SupportFunction) Then
                    Return False
                ElseIf (Sensor Is Nothing) <> (.Sensor Is Nothing) Then
                    Return False
                ElseIf Sensor IsNot Nothing AndAlso Not Sensor.Equals(.Sensor) Then
                    Return False
                ElseIf Not ExtensionFunction.Equals(.ExtensionFunction) Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class

End Namespace
