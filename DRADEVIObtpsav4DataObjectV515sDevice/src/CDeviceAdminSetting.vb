' Holds a device's administrator settings as one XML-serializable object: device details,
' permanent settings, interface settings and network settings. Copy and Equals walk the four
' members in the same order, each through the member's own method.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CDeviceAdminSetting
    Private myDeviceDetailInfo As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceDetailInfo                       ' Administrator - Setup
    Private myPermanentSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDevicePermanentSetting                      ' Administrator - Maintenance
    Private myInterfaceSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CInterfaceSetting                      ' Administrator - Network
    ''' <summary>
    ''' Kept apart from InterfaceSetting, and copied and compared on its own.
    ''' </summary>
    Private myNetworkSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting

    Public Property DeviceDetailInfo() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    Public Property PermanentSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    Public Property InterfaceSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    Public Property NetworkSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get

        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' A parameterless constructor for XmlSerializer. The field initializers already supply every
    ''' member.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each member's own Copy produces the new values, so all four members must be non-Nothing.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim setData As New CDeviceAdminSetting
        With setData
            .DeviceDetailInfo = DeviceDetailInfo.Copy
            .PermanentSetting = PermanentSetting.Copy
            .InterfaceSetting = InterfaceSetting.Copy
            .NetworkSetting = NetworkSetting.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' Returns False at the first differing member. Because of Overloads, the inherited
    ''' Object.Equals stays callable. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If NetworkSetting.Equals(.NetworkSetting) = False Then Return False
        End With
        Return True

    End Function
End Class
