' Combines a device's admin settings (device detail info, permanent setting, interface setting and
' network setting) into one XML-serializable object. Each part is created in its field
' initializer, so a new instance always has all four parts. Copy overwrites a fresh instance with
' each part's own Copy. Equals checks the four parts in field order and returns False at the first
' mismatch.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV67.Device")> _
Public Class CDeviceAdminSetting
    '-----------------------------------------------------------------------------
    '    Property
    '-----------------------------------------------------------------------------
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo()
    ''' <summary>
    ''' Like the other fields, this one starts with a new instance, so a default-constructed object
    ''' can be copied or compared at once.
    ''' </summary>
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting()
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting()
    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting()

    '<summary>
    '    Device detail info
    '</summary>  
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return (Me.myDeviceDetailInfo)
        End Get
        Set(ByVal value As AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = value
        End Set
    End Property

    '<summary>
    '    Permanent setting
    '</summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return (Me.myPermanentSetting)
        End Get
        Set(ByVal value As AdminSetting.CDevicePermanentSetting)
            Me.myPermanentSetting = value
        End Set
    End Property

    '<summary>
    '    Interface setting
    '</summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return (Me.myInterfaceSetting)
        End Get
        Set(ByVal value As AdminSetting.CInterfaceSetting)
            Me.myInterfaceSetting = value
        End Set
    End Property

    '<summary>
    '    Network setting
    '</summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return (Me.myNetworkSetting)
        End Get
        Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '    Method (Public)
    '-----------------------------------------------------------------------------
    Public Function Copy() As CDeviceAdminSetting
        ' The default parts made by the constructor are replaced right away by copies of this
        ' object's parts.
        Dim resObj As New CDeviceAdminSetting()

        With resObj
            ' Each part is copied through its own Copy method, so the depth of the copy is set by
            ' the part types.
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With

        Return (resObj)
    End Function

    ''' <summary>
    ''' An overload taking CDeviceAdminSetting, not an override of Object.Equals. A Nothing argument
    ''' throws NullReferenceException, and so does a part set to Nothing on this object.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False) Then Return (False)
            If (Me.PermanentSetting.Equals(.PermanentSetting) = False) Then Return (False)
            If (Me.InterfaceSetting.Equals(.InterfaceSetting) = False) Then Return (False)
            If (Me.NetworkSetting.Equals(.NetworkSetting) = False) Then Return (False)
        End With

        ' Reached only when all four parts report equal.
        Return (True)
    End Function

End Class
