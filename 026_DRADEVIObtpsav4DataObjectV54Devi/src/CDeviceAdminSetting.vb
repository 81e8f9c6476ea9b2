' Holds the administrator settings of a device: detail information, permanent settings, interface
' settings and network settings. It follows the same pattern as its sibling aggregates. The
' constructor creates every part, Copy copies each part through that part's Copy, and Equals
' compares the parts in order and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
''' <summary>管理者設定オブジェクトを扱う機能を提供します。</summary>
''' <remarks>管理者設定オブジェクト</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' Copy and Equals read these fields through their properties and never check them for Nothing.
    ''' </summary>
    Private myDeviceDetailInfo As CDeviceDetailInfo
    Private myPermanentSetting As CDevicePermanentSetting
    Private myInterfaceSetting As CInterfaceSetting
    Private myNetworkSetting As CDeviceNetworkSetting

    ''' <summary>本体詳細情報</summary>
    ''' <remarks>本体詳細情報</remarks>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>常設設定</summary>
    ''' <remarks>常設設定</remarks>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>インターフェース設定</summary>
    ''' <remarks>インターフェース設定</remarks>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>ネットワーク設定</summary>
    ''' <remarks>ネットワーク設定</remarks>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    ''' <remarks>コンストラクタ</remarks>
    Public Sub New()
        ' Each part starts as a new default instance so that no Nothing reaches Copy or Equals.
        myDeviceDetailInfo = New CDeviceDetailInfo()
        myPermanentSetting = New CDevicePermanentSetting()
        myInterfaceSetting = New CInterfaceSetting()
        myNetworkSetting = New CDeviceNetworkSetting()
    End Sub

    ''' <c>Copy</c>メソッドは自分自身のコピーを作成します。
    ''' <remarks><c>Copy</c>メソッドは自分自身を返します。</remarks>
    Public Function Copy() As CDeviceAdminSetting
        'クラス生成
        Dim copyInfo As New CDeviceAdminSetting
        ' The default parts that the constructor made for the new instance are replaced by copies
        ' of this object's parts.
        With copyInfo
            .DeviceDetailInfo = DeviceDetailInfo.Copy()
            .PermanentSetting = PermanentSetting.Copy()
            .InterfaceSetting = InterfaceSetting.Copy()
            .NetworkSetting = NetworkSetting.Copy()
        End With
        'コピー後のオブジェクトを返す
        Return copyInfo
    End Function

    ''' <c>Equals</c>メソッドはデータが等しいか確認します。
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <remarks><c>Equals</c>メソッドは対象となるオブジェクトの全てのプロパティが完全一致である場合のみTrueを返します。</remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        'データ比較する
        With objInfo
            ' An objInfo of Nothing throws here. Otherwise the first part that differs ends the
            ' comparison.
            If Not DeviceDetailInfo.Equals(.DeviceDetailInfo) Then Return False
            If Not PermanentSetting.Equals(.PermanentSetting) Then Return False
            If Not InterfaceSetting.Equals(.InterfaceSetting) Then Return False
            If Not NetworkSetting.Equals(.NetworkSetting) Then Return False
        End With
        Return True
    End Function

End Class
