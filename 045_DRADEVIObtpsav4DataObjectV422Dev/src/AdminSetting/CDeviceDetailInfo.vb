' Two data-holder classes bundle a device's administrative detail settings and its fax settings
' into sub-objects exposed through plain read/write properties. In each class, Copy builds a fresh
' instance and fills every member with the result of that member's own Copy. Equals walks the
' members in a fixed order and returns False at the first member whose own Equals reports a
' mismatch. The detail class treats its sensor member as optional: it starts as Nothing and both
' methods handle that case separately, while every other member is created at construction.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent

Namespace AdminSetting
''' <summary>
''' 機器詳細設定情報クラス
''' </summary>
Public Class CDeviceDetailInfo

    Private myDeviceGeneralInfo As New CDeviceGeneralInfo
    Private myLoadingOption As New CLoadingOption
    Private myControllerInfList As New CControllerInfList
    Private mySupportFunction As New CSupportFunction
    ''' <summary>
    ''' Unlike the other fields this one has no New initializer, so it stays Nothing until a caller
    ''' assigns Sensor, and Copy and Equals both check for that.
    ''' </summary>
    Private mySensor As CSensor
    Private myExtensionFunction As New CExtensionFunction
    Private mySystemConnection As New CSystemConnection

    ''' <summary>機器一般情報</summary>
    Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
        Get
            Return Me.myDeviceGeneralInfo
        End Get
        Set(ByVal value As CDeviceGeneralInfo)
            Me.myDeviceGeneralInfo = value
        End Set
    End Property

    ''' <summary>オプション搭載情報</summary>
    Public Property LoadingOption() As CLoadingOption
        Get
            Return Me.myLoadingOption
        End Get
        Set(ByVal value As CLoadingOption)
            Me.myLoadingOption = value
        End Set
    End Property

    ''' <summary>コントローラー情報</summary>
    Public Property ControllerInfList() As CControllerInfList
        Get
            Return Me.myControllerInfList
        End Get
        Set(ByVal value As CControllerInfList)
            Me.myControllerInfList = value
        End Set
    End Property

    ''' <summary>対応機能情報</summary>
    Public Property SupportFunction() As CSupportFunction
        Get
            Return Me.mySupportFunction
        End Get
        Set(ByVal value As CSupportFunction)
            Me.mySupportFunction = value
        End Set
    End Property

    ''' <summary>センサー情報</summary>
    Public Property Sensor() As CSensor
        Get
            Return Me.mySensor
        End Get
        Set(ByVal value As CSensor)
            Me.mySensor = value
        End Set
    End Property

    ''' <summary>拡張機能情報</summary>
    Public Property ExtensionFunction() As CExtensionFunction
        Get
            Return Me.myExtensionFunction
        End Get
        Set(ByVal value As CExtensionFunction)
            Me.myExtensionFunction = value
        End Set
    End Property

    ''' <summary>システム接続</summary>
    Public Property SystemConnection() As CSystemConnection
        Get
            Return Me.mySystemConnection
        End Get
        Set(ByVal value As CSystemConnection)
            Me.mySystemConnection = value
        End Set
    End Property

    ''' <summary>
    ''' 自分自身のコピーを作成して返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CDeviceDetailInfo
        ' The new instance already holds freshly constructed members from its field initializers.
        ' Each one is replaced below, except Sensor when the source has none, which leaves
        ' dest.Sensor as Nothing.
        Dim dest As New CDeviceDetailInfo()

        With dest
            ' These calls read each property and call Copy on it directly, so every member other
            ' than Sensor must be non-Nothing when Copy runs.
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            .LoadingOption = Me.LoadingOption.Copy()
            .ControllerInfList = Me.ControllerInfList.Copy()
            .SupportFunction = Me.SupportFunction.Copy()
            If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
            .ExtensionFunction = Me.ExtensionFunction.Copy()
            .SystemConnection = Me.SystemConnection.Copy()
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 自分自身の内部変数と引数で指定されたオブジェクトがすべて一致するか返します。
    ''' </summary>
    ''' <returns>すべて一致: TRUE すべて一致以外: FALSE</returns>
    Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        ' objInfo must not be Nothing, because every check below reads its properties. The
        ' comparison order is fixed and stops at the first mismatch, so once one member differs
        ' the later members are never compared.
        With objInfo

            '機器一般情報
            If Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then Return False
            'オプション搭載情報
            If Me.LoadingOption.Equals(.LoadingOption) = False Then Return False
            'コントローラー情報
            If Me.ControllerInfList.Equals(.ControllerInfList) = False Then Return False
            '対応機能情報
            If Me.SupportFunction.Equals(.SupportFunction) = False Then Return False
            'センサー情報
            If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                ' Reached when at least one side is Nothing. IsNot compares references, so two
                ' Nothing sensors count as equal and checking continues, while Nothing against an
                ' assigned sensor returns False.
                If Me.Sensor IsNot .Sensor Then Return False
            ElseIf Me.Sensor.Equals(.Sensor) = False Then
                Return False
            End If
            '拡張機能情報
            If Me.ExtensionFunction.Equals(.ExtensionFunction) = False Then Return False
            'システム接続
            If Me.SystemConnection.Equals(.SystemConnection) = False Then Return False
        End With
        ' Reached only when all seven compared members report a match.
        Return True
    End Function

End Class

''' <summary>
''' ファックス設定情報クラス
''' </summary>
Public Class CDeviceFaxSetting

    ''' <summary>
    ''' All three members are constructed here, so a new fax setting has both lines present before
    ''' any assignment.
    ''' </summary>
    Private myDisplaySetting As New CFaxDisplaySetting
    Private myLine1 As New CFaxLineSetting
    Private myLine2 As New CFaxLineSetting

    ''' <summary>ファックス表示設定情報</summary>
    Public Property DisplaySetting() As CFaxDisplaySetting
        Get
            Return Me.myDisplaySetting
        End Get
        Set(ByVal value As CFaxDisplaySetting)
            Me.myDisplaySetting = value
        End Set
    End Property

    ''' <summary>ファックス回線設定情報(第一回線)</summary>
    Public Property Line1() As CFaxLineSetting
        Get
            Return Me.myLine1
        End Get
        Set(ByVal value As CFaxLineSetting)
            Me.myLine1 = value
        End Set
    End Property

    ''' <summary>ファックス回線設定情報(第二回線)</summary>
    Public Property Line2() As CFaxLineSetting
        Get
            Return Me.myLine2
        End Get
        Set(ByVal value As CFaxLineSetting)
            Me.myLine2 = value
        End Set
    End Property

    ''' <summary>
    ''' 自分自身のコピーを作成して返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CDeviceFaxSetting
        ' The three members from dest's initializers are replaced by the results of the source
        ' members' own Copy methods, so every source member must be non-Nothing.
        Dim dest As New CDeviceFaxSetting()

        With dest
            .DisplaySetting = Me.DisplaySetting.Copy()
            .Line1 = Me.Line1.Copy()
            .Line2 = Me.Line2.Copy()
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 自分自身の内部変数と引数で指定されたオブジェクトがすべて一致するか返します。
    ''' </summary>
    ''' <returns>すべて一致: TRUE すべて一致以外: FALSE</returns>
    Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
        ' Lines are compared by position, Line1 with Line1 and Line2 with Line2. Two settings
        ' whose line configurations are swapped therefore compare as unequal unless the two lines
        ' are equal to each other. As in the detail class, objInfo and every member must be
        ' non-Nothing.
        With objInfo

            'ファックス表示設定情報
            If Me.DisplaySetting.Equals(.DisplaySetting) = False Then Return False
            'ファックス回線設定情報(第一回線)
            If Me.Line1.Equals(.Line1) = False Then Return False
            'ファックス回線設定情報(第二回線)
            If Me.Line2.Equals(.Line2) = False Then Return False
        End With
        Return True
    End Function

End Class

End Namespace
