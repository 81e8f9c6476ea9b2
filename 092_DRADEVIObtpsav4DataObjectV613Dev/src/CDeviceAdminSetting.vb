''' <summary>
''' Bundles four AdminSetting child objects into one node serialized in the DataObjectV613.Device
''' XML namespace. It duplicates or compares them by delegating to each child's Copy and Equals in a
''' fixed order. CDeviceData reads the permanent setting held here to pick its unit type.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV613.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' Each child is created at construction, so Copy, Equals and CDeviceData.WhatIsMyUnitType can
    ''' reach into it without null checks.
    ''' </summary>
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting = New AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting = New AdminSetting.CInterfaceSetting
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting = New AdminSetting.CDeviceNetworkSetting
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Set(ByVal value As AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = value
        End Set
        Get
            Return myDeviceDetailInfo
        End Get
    End Property
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Set(ByVal value As AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = value
        End Set
        Get
            Return myPermanentSetting
        End Get
    End Property
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Set(ByVal value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = value
        End Set
        Get
            Return myInterfaceSetting
        End Get
    End Property
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
        Get
            Return myNetworkSetting
        End Get
    End Property

    ''' <summary>
    ''' Each property of the result receives the child's own Copy. If any property here was set to
    ''' Nothing, this throws NullReferenceException before returning.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim cpyDeviceAdminSetting As CDeviceAdminSetting = New CDeviceAdminSetting
        cpyDeviceAdminSetting.DeviceDetailInfo = Me.DeviceDetailInfo.Copy

        cpyDeviceAdminSetting.PermanentSetting = Me.PermanentSetting.Copy

        cpyDeviceAdminSetting.InterfaceSetting = Me.InterfaceSetting.Copy

        cpyDeviceAdminSetting.NetworkSetting = Me.NetworkSetting.Copy

        Copy = cpyDeviceAdminSetting
    End Function
    ''' <summary>
    ''' Returns False at the first child that differs. It is a typed overload rather than an
    ''' override of Object.Equals, and a Nothing argument throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If Not Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) Then
                Return False
            End If

            If Not Me.PermanentSetting.Equals(.PermanentSetting) Then
                Return False
            End If

            If Not Me.InterfaceSetting.Equals(.InterfaceSetting) Then
                Return False
            End If

            If Not Me.NetworkSetting.Equals(.NetworkSetting) Then
                Return False
            End If

        End With

        Return True
    End Function
End Class
