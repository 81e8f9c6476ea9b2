' Holds the device management settings (detail info, permanent settings, interface settings and
' network settings) in private fields behind plain read/write properties. The constructor fills
' all four fields. Copy and Equals then walk the same four parts in the same order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting

''' <summary>
''' 機器管理情報格納クラス
''' </summary>
<XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CDeviceAdminSetting

#Region "機器管理情報メンバー変数"
    '機器詳細情報
    Private myDeviceDetailInfo As CDeviceDetailInfo
    '機器永続設定情報　
    Private myPermanentSetting As CDevicePermanentSetting
    'インタフェース情報
    Private myInterfaceSetting As CInterfaceSetting
    'システム設定ネットワーク情報
    Private myNetworkSetting As CDeviceNetworkSetting
#End Region

#Region "プロパティー"
    '機器詳細情報
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property
    '機器永続設定情報
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property
    'インタフェース情報
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property
    'システム設定ネットワーク情報
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    Public Sub New()
        ' All four fields start as new instances because Copy and Equals call into them without
        ' checking for Nothing.
        myDeviceDetailInfo = New CDeviceDetailInfo()
        myPermanentSetting = New CDevicePermanentSetting()
        myInterfaceSetting = New CInterfaceSetting()
        myNetworkSetting = New CDeviceNetworkSetting()
    End Sub
#End Region

#Region "オーバーライドされたメソッド"
    ''' <summary>
    ''' メンバ変数を含めたインスタンスの複製を行う
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim objClone As CDeviceAdminSetting

        ' Assigning through the properties stores each part's Copy in the new instance's fields,
        ' replacing the defaults made by New.
        objClone = New CDeviceAdminSetting()
        objClone.DeviceDetailInfo = myDeviceDetailInfo.Copy
        objClone.PermanentSetting = myPermanentSetting.Copy
        objClone.InterfaceSetting = myInterfaceSetting.Copy
        objClone.NetworkSetting = myNetworkSetting.Copy

        Return objClone
    End Function

    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        Dim objFrom As CDeviceAdminSetting

        ' objInfo is already of this type, so the CType converts nothing, and a Nothing argument
        ' makes the first property read below throw. The parts are then compared in turn, and the
        ' first mismatch returns False at once.
        objFrom = CType(objInfo, CDeviceAdminSetting)
        '機器詳細情報比較
        If (Me.DeviceDetailInfo.Equals(objFrom.DeviceDetailInfo) = False) Then Return False
        '機器永続設定情報比較
        If (Me.PermanentSetting.Equals(objFrom.PermanentSetting) = False) Then Return False
        'インタフェース情報比較
        If (Me.InterfaceSetting.Equals(objFrom.InterfaceSetting) = False) Then Return False
        'システム設定ネットワーク情報比較
        If (Me.NetworkSetting.Equals(objFrom.NetworkSetting) = False) Then Return False
        objFrom = Nothing
        Return True
    End Function
#End Region
End Class
