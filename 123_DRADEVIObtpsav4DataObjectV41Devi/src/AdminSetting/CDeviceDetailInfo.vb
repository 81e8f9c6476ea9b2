' Groups a device's seven detail-setting parts into one container that can be duplicated and
' compared as a unit. Each part sits in a private field behind a read/write property. Copy builds
' a new container and fills each property with the Copy of the matching part. Equals walks the
' same parts in the same order and stops at the first part whose own Equals reports a difference.
' Every part except the sensor setting starts as a fresh instance, so the sensor is the only part
' that Copy and Equals test for Nothing.
Namespace AdminSetting
    '''********************************************************************************
    ''' <summary>デバイス詳細情報設定情報を管理する為のクラス</summary>
    '''********************************************************************************
    Public Class CDeviceDetailInfo

#Region "プロパティ"

        ''' <summary>
        ''' <en>Device general information</en>
        ''' <ja>デバイス基本情報</ja>
        ''' </summary>
        Public Property DeviceGeneralInfo() As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' <en>System information</en>
        ''' <ja>システム情報</ja>
        ''' </summary>
        Public Property LoadingOption() As Device.AdminSetting.DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property

        ''' <summary>
        ''' <en>Controller information</en>
        ''' <ja>コントロール情報</ja>
        ''' </summary>
        Public Property ControllerInfList() As Device.AdminSetting.DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property

        ''' <summary>
        ''' <en>Support function info</en>
        ''' <ja>サポート機能情報</ja>
        ''' </summary>
        Public Property SupportFunction() As Device.AdminSetting.DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' <en>Sensor Setting</en>
        ''' <ja>センサー設定</ja>
        ''' </summary>
        Public Property Sensor() As Device.AdminSetting.DetailInfo.CSensor
            Get
                ' On a new container this returns Nothing until a sensor setting has been
                ' assigned, so callers must check before using it.
                Return mySensor
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CSensor)
                mySensor = Value
            End Set
        End Property

        ''' <summary>
        ''' <en>Extension function info</en>
        ''' <ja>拡張機能情報</ja>
        ''' </summary>
        Public Property ExtensionFunction() As Device.AdminSetting.DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' <en>system setting</en>
        ''' <ja>システム設定</ja>
        ''' </summary>
        Public Property SystemConnection() As Device.AdminSetting.DetailInfo.CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal Value As Device.AdminSetting.DetailInfo.CSystemConnection)
                mySystemConnection = Value
            End Set
        End Property

#End Region

#Region "内部変数"
        ''' <summary>
        ''' These six fields are created with New when the object is constructed, so Copy and Equals
        ''' use them without a check. Assigning Nothing to one through its property makes those
        ''' calls throw NullReferenceException.
        ''' </summary>
        Private myDeviceGeneralInfo As New Device.AdminSetting.DetailInfo.CDeviceGeneralInfo                '基本情報
        Private myLoadingOption As New Device.AdminSetting.DetailInfo.CLoadingOption                        'システム情報
        Private myControllerInfList As New Device.AdminSetting.DetailInfo.CControllerInfList                'コントロール情報
        Private mySupportFunction As New Device.AdminSetting.DetailInfo.CSupportFunction                    'サポート機能情報
        ''' <summary>
        ''' Unlike its neighbours, this field is not created with New and stays Nothing until a
        ''' value is assigned, which is why Copy and Equals test it before use.
        ''' </summary>
        Private mySensor As Device.AdminSetting.DetailInfo.CSensor                                          'センサー設定
        Private myExtensionFunction As New Device.AdminSetting.DetailInfo.CExtensionFunction                '拡張機能情報
        Private mySystemConnection As New Device.AdminSetting.DetailInfo.CSystemConnection                  'システム設定
#End Region

#Region "コピー"
        ''' <summary>指定オブジェクトの値で設定します。</summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        Public Function Copy() As CDeviceDetailInfo
            ' The new container already holds default parts from its field initialisers. The
            ' assignments below replace them, except for Sensor when the source has none, in which
            ' case the new field stays Nothing as well.
            Dim myDeviceDetailInfo As New CDeviceDetailInfo

            With myDeviceDetailInfo
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
                .LoadingOption = Me.LoadingOption.Copy
                .ControllerInfList = Me.ControllerInfList.Copy
                .SupportFunction = Me.SupportFunction.Copy
                ' Copies only when a sensor is present, so a source whose Sensor is Nothing yields
                ' a copy whose Sensor is also Nothing rather than a default instance.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
                .ExtensionFunction = Me.ExtensionFunction.Copy
                .SystemConnection = Me.SystemConnection.Copy
            End With
            Return myDeviceDetailInfo
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 指定オブジェクトインスタンスと自身の内包する値が等しいかを返します。
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しい場合はTrue、それ以外の場合はFalse</returns>
        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' objInfo must not be Nothing, because the first member access through it would throw.
            ' The parameter is typed, so a call through a variable typed Object does not reach
            ' this method.
            With objInfo
                '基本情報
                If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False
                'システム情報
                If Not Me.LoadingOption.Equals(.LoadingOption) Then Return False
                'コントロール情報
                If Not Me.ControllerInfList.Equals(.ControllerInfList) Then Return False
                'サポート機能情報
                If Not Me.SupportFunction.Equals(.SupportFunction) Then Return False
                ' If either side is Nothing the sensors cannot be compared by value, and equality
                ' then holds only when both are Nothing.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    ' This is a reference test. With Me.Sensor Nothing and objInfo.Sensor set,
                    ' IsNot is True and the result is False. With both Nothing, IsNot is False and
                    ' checking continues with the extension settings.
                    If Me.Sensor IsNot .Sensor Then Return False
                ElseIf Not Me.Sensor.Equals(.Sensor) Then
                    Return False
                End If
                '拡張機能情報
                If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then Return False
                'システム設定
                If Not Me.SystemConnection.Equals(.SystemConnection) Then Return False

            End With
            ' Reached only when all seven parts matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
