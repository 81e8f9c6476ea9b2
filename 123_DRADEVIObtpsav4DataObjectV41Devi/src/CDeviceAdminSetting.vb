' Bundles a device's administrative settings into one XML-serializable object: detail information,
' permanent settings, interface settings and network settings. Copy and Equals visit the four
' children in the same order and defer to each child's own Copy and Equals, so every child must be
' non-Nothing when either method runs. CDeviceData holds one instance of this type and reads its
' PermanentSetting when deciding the unit type.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting

<XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CDeviceAdminSetting

#Region "Attribute"

    ''' <summary>
    ''' デバイス詳細情報
    ''' </summary>
    Private myDeviceDetailInfo As New CDeviceDetailInfo

    ''' <summary>
    ''' デバイス恒久設定
    ''' </summary>
    Private myPermanentSetting As New CDevicePermanentSetting

    ''' <summary>
    ''' インターフェイス設定
    ''' </summary>
    Private myInterfaceSetting As New CInterfaceSetting

    ''' <summary>
    ''' デバイスネットワーク設定
    ''' </summary>
    Private myNetworkSetting As New CDeviceNetworkSetting

#End Region

#Region "Properties"

    ''' <summary>
    ''' デバイス詳細情報
    ''' </summary>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイス恒久設定
    ''' </summary>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            ' CDeviceData.WhatIsMyUnitType reads Panel.Unit through this object, so replacing it
            ' with Nothing breaks that lookup as well as Copy and Equals.
            myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' インターフェイス設定
    ''' </summary>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイスネットワーク設定
    ''' </summary>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

#End Region

#Region "Constractor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        ' Each default child of the new instance is replaced by the matching child's Copy result;
        ' a child set to Nothing makes this line sequence throw.
        Dim objCDA As New CDeviceAdminSetting
        With objCDA
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Copy = objCDA
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing. The method returns False at the first child that differs,
        ' checking detail info, then permanent, interface and network settings.
        With objInfo
            If Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then
                Equals = False
                Exit Function
            End If
            If Me.PermanentSetting.Equals(.PermanentSetting) = False Then
                Equals = False
                Exit Function
            End If
            If Me.InterfaceSetting.Equals(.InterfaceSetting) = False Then
                Equals = False
                Exit Function
            End If
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                Equals = False
                Exit Function
            End If

        End With
        ' Reached only after all four children matched.
        Equals = True
    End Function
#End Region

End Class
