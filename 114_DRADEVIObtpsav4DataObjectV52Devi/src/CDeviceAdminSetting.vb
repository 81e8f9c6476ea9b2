''' <summary>
''' Holds four device administration setting parts (detail info, permanent setting, interface
''' setting and network setting), each in a field created with New and exposed by a read/write
''' property. Copy builds a new object from each part's Copy, and Equals compares the parts in the
''' same order, stopping at the first mismatch.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV52.Device")> _
Public Class CDeviceAdminSetting
    ''' <summary>
    ''' Non-null defaults let Copy and Equals call into each part without checks; assigning Nothing
    ''' to a property makes them throw.
    ''' </summary>
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting

    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = Value
        End Set
    End Property

    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            Me.myPermanentSetting = Value
        End Set
    End Property

    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            Me.myInterfaceSetting = Value
        End Set
    End Property

    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property
    Public Function Copy() As CDeviceAdminSetting
        Dim objInfo As New CDeviceAdminSetting
        With objInfo
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing; a part added to the class has to be compared here and copied in
    ''' Copy to keep the two consistent.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If Not Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) Then Return False
            If Not Me.PermanentSetting.Equals(.PermanentSetting) Then Return False
            If Not Me.InterfaceSetting.Equals(.InterfaceSetting) Then Return False
            If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
        End With
        Return True
    End Function
End Class
