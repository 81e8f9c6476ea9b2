' Holds a device's administrator settings as four parts: detail info, permanent settings,
' interface settings and network settings. Copy and Equals traverse the four parts in declaration
' order, each delegating to that part's Copy or Equals, so a new part must be added to both.
' CDeviceData reads PermanentSetting.Panel.Unit from here to choose its unit type.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' Each part is created with the object, so a new or partly deserialized instance still gives
    ''' Copy and Equals a value to call into.
    ''' </summary>
    Private myDeviceDetailInfo As CDeviceDetailInfo = New CDeviceDetailInfo()
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    Private myPermanentSetting As CDevicePermanentSetting = New CDevicePermanentSetting()
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    Private myInterfaceSetting As CInterfaceSetting = New CInterfaceSetting()
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    Private myNetworkSetting As CDeviceNetworkSetting = New CDeviceNetworkSetting()
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CDeviceAdminSetting
        ' The result holds the copies each part returns, not this object's parts.
        Dim retObj As New CDeviceAdminSetting
        With retObj
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing. The first differing part ends the comparison with False,
        ' and later parts are not evaluated.
        With objInfo
            If (Me.DeviceDetailInfo.Equals(objInfo.DeviceDetailInfo) = False) Then Return False
            If (Me.PermanentSetting.Equals(objInfo.PermanentSetting) = False) Then Return False
            If (Me.InterfaceSetting.Equals(objInfo.InterfaceSetting) = False) Then Return False
            If (Me.NetworkSetting.Equals(objInfo.NetworkSetting) = False) Then Return False
        End With

        Return True
    End Function

End Class
