''' <summary>
''' Device AdminSetting Class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device")> _
Public Class CDeviceAdminSetting
    ''' <summary>
    ''' Device Basic Information
    ''' </summary>
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo

    ''' <summary>
    ''' Device Permanent Setting Information
    ''' </summary>
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting

    ''' <summary>
    ''' Like the two documented members, the interface and network settings are created at
    ''' construction, so a newly constructed object holds no Nothing here.
    ''' </summary>
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting

    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting

#Region "Property"
    ''' <summary>
    ''' Device Basic Information
    ''' </summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            ' Getters hand out the stored object itself rather than a copy, so edits through them
            ' change this setting.
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' Device Permanent Setting Information
    ''' </summary>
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
            ' The setter keeps the given reference, so a later Copy duplicates whatever object was
            ' assigned; assigning Nothing makes Copy and Equals throw.
            Me.myInterfaceSetting = Value
        End Set
    End Property

    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = value
        End Set
    End Property

#End Region

#Region "Copy Method"
    ''' <summary>
    ''' DeviceAdminSetting Copy
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        ' Builds a new object and replaces its four default members with copies made by each
        ' member's own Copy; all four must be non-null.
        Dim objInfo As New CDeviceAdminSetting
        With objInfo
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With
        Return objInfo
    End Function
#End Region

#Region "EqualTo Implement"
    ''' <summary>
    ''' EqualTo
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' Overloads Equals for a CDeviceAdminSetting argument without overriding Object.Equals.
        ' objInfo must not be Nothing, and the first differing member ends the check with False.
        With objInfo
            If Not Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) Then Return False
            If Not Me.PermanentSetting.Equals(.PermanentSetting) Then Return False
            If Not Me.InterfaceSetting.Equals(.InterfaceSetting) Then Return False
            If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
        End With
        ' Reached only when all four members report equality.
        Return True
    End Function
#End Region
End Class
