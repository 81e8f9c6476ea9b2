' Bundles a device's administrative settings (detail info, permanent, interface and network
' settings) as four parts. The constructor creates all four, and Copy and Equals handle them one
' by one in declaration order.
Option Strict On


<System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CDeviceAdminSetting
#Region "プロパティ"
    ''' <summary>
    ''' CDeviceData.WhatIsMyUnitType reads PermanentSetting directly, going through its Panel.Unit
    ''' value to pick the measurement unit.
    ''' </summary>
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting

    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property
#End Region

#Region "初期化メソッド"
    ''' <summary>
    ''' Creates every part, so none is Nothing after construction. XmlSerializer also calls this
    ''' constructor before it sets the properties.
    ''' </summary>
    Public Sub New()
        Me.myDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo
        Me.myPermanentSetting = New AdminSetting.CDevicePermanentSetting
        Me.myInterfaceSetting = New AdminSetting.CInterfaceSetting
        Me.myNetworkSetting = New AdminSetting.CDeviceNetworkSetting
    End Sub
#End Region

#Region "データ複製用メソッド"
    ''' <summary>
    ''' Each part is replaced by its own Copy instead of sharing the reference with this instance.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim objInfo As New CDeviceAdminSetting
        With objInfo
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Stops at the first part whose Equals returns False. Passing Nothing raises
    ''' NullReferenceException on the first member access through With.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If Me.PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If Me.InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
