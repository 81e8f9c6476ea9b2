' Bundles a device's administrative settings (detail, permanent, interface and network settings)
' into one XML-serializable object with member-wise Copy and Equals. Each of the four members
' starts as its own new instance. Copy gives a new object each member's own Copy, and Equals
' checks the four members in declaration order, stopping at the first mismatch.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary> 管理機能　設定情報　定義 </summary>
<XmlTypeAttribute(NAMESPACE:="DataObjectV65.Device")> Public Class CDeviceAdminSetting
    ''' <summary>デバイスの詳細情報</summary>
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo
    ''' <summary>デバイスの詳細情報</summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return (Me.myDeviceDetailInfo)
        End Get
        Set(ByVal value As AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = value
        End Set
    End Property
    ''' <summary>デバイスの基本設定情報</summary>
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting = New AdminSetting.CDevicePermanentSetting
    ''' <summary>デバイスの基本設定情報</summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return (Me.myPermanentSetting)
        End Get
        Set(ByVal value As AdminSetting.CDevicePermanentSetting)
            Me.myPermanentSetting = value
        End Set
    End Property
    ''' <summary>Device Interface Settings</summary>
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting = New AdminSetting.CInterfaceSetting
    ''' <summary>Device Interface Settings</summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return (myInterfaceSetting)
        End Get
        Set(ByVal value As AdminSetting.CInterfaceSetting)
            ' The setter stores the value without a check; Copy and Equals dereference this
            ' member, so assigning Nothing makes them throw.
            myInterfaceSetting = value
        End Set
    End Property
    ''' <summary>ネットワーク設定情報</summary>
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting = New AdminSetting.CDeviceNetworkSetting
    ''' <summary>ネットワーク設定情報</summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return (Me.myNetworkSetting)
        End Get
        Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = value
        End Set
    End Property
    ''' <summary>
    ''' オブジェクトをクローンする
    ''' </summary>
    ''' <returns>コピー先</returns>
    Public Function Copy() As CDeviceAdminSetting
        ' Every default member of the new object is replaced below, so a property added without a
        ' matching line here would stay blank in the copy.
        Dim myDeviceInfo As CDeviceAdminSetting = New CDeviceAdminSetting
        With myDeviceInfo
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return myDeviceInfo
    End Function
    ''' <summary>
    ''' コピー対象から変更があるかの比較を行う
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing, since its members are read without a check.
        With objInfo
            If (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False) Then Return (False)
            If (Me.PermanentSetting.Equals(.PermanentSetting) = False) Then Return (False)
            If (Me.InterfaceSetting.Equals(.InterfaceSetting) = False) Then Return (False)
            ' Using Not here tests the same thing as comparing with False above; each of the four
            ' lines returns False on the first member that differs.
            If (Not Me.NetworkSetting.Equals(.NetworkSetting)) Then Return (False)
        End With
        ' This is reached only when all four members compare equal.
        Return (True)
    End Function

End Class
