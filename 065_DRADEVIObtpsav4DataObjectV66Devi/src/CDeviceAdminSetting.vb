' Holds a device's administrative settings as four serializable members: detail information,
' permanent settings, interface settings and network settings. Copy builds a new instance from
' each member's Copy. Equals compares the four members in the same order and returns False at the
' first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting

<Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device")> _
Public Class CDeviceAdminSetting

    Private myDeviceDetailInfo As New CDeviceDetailInfo
    ''' <summary>
    ''' 装置詳細情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal value As CDeviceDetailInfo)
            myDeviceDetailInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Its summary reads the same as DeviceDetailInfo's, but it is a different type and is stored,
    ''' copied and compared on its own.
    ''' </summary>
    Private myPermanentSetting As New CDevicePermanentSetting
    ''' <summary>
    ''' 装置詳細情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal value As CDevicePermanentSetting)
            myPermanentSetting = value
        End Set
    End Property

    Private myInterfaceSetting As New CInterfaceSetting
    ''' <summary>
    ''' 機器インターフェース設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal value As CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property
    Private myNetworkSetting As New CDeviceNetworkSetting
    ''' <summary>
    ''' デバイス機器ネットワーク設定██
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property

#Region "Constructor"
    ''' <summary>
    ''' Required by XmlSerializer; the four members are already created by their initializers.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CDeviceAdminSetting
        Dim ret As New CDeviceAdminSetting
        With ret
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' objInfo must be non-null, since its members are read without a check. Unlike
    ''' CConstraintsDataList.Equals, this method has no Nothing guard.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean

        With objInfo
            If Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then
                Return False
            End If

            If Me.PermanentSetting.Equals(.PermanentSetting) = False Then
                Return False
            End If

            If Me.InterfaceSetting.Equals(.InterfaceSetting) = False Then
                Return False
            End If

            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
