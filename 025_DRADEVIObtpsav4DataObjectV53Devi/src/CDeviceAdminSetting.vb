' Bundles a device's administration settings as four read/write properties that XmlSerializer
' writes under the DataObjectV53.Device namespace: detail information, permanent settings,
' interface settings and network settings. Each field starts as a new default instance. Copy and
' Equals visit the same four members in the same order, each delegating to the member type's own
' Copy or Equals. A new member has to be added to both methods to be copied and compared.
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' DeviceAdminSetting
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CDeviceAdminSetting

    'Device Admin Setting
    Private myDeviceDetailInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CInterfaceSetting
    Private myNetworkSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting

    '20090429 ↓added 
    Public Property DeviceDetailInfo() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceDetailInfo)
            ' No check is made on the value. Copy and Equals call methods on every member, so none
            ' may be Nothing when they run.
            Me.myDeviceDetailInfo = Value
        End Set
    End Property

    Public Property PermanentSetting() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDevicePermanentSetting)
            Me.myPermanentSetting = Value
        End Set
    End Property

    Public Property InterfaceSetting() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CInterfaceSetting)
            Me.myInterfaceSetting = Value
        End Set
    End Property

    Public Property NetworkSetting() As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property
    '20090429 ↑added

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        ' The new instance starts with default members, and each assignment below replaces one
        ' with this object's member's Copy result.
        Dim myObj As New CDeviceAdminSetting

        With myObj
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With

        Copy = myObj

    End Function

    ''' <summary>
    ''' Comparison
    ''' </summary>
    Public Overloads Function Equals( _
     ByVal objInfo As CDeviceAdminSetting _
    ) As Boolean

        ' objInfo must not be Nothing, since its properties are read at once. The four members are
        ' compared in declaration order, and the first mismatch returns False without checking the
        ' rest.
        With objInfo
            If Not (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo)) Then
                Return False
            ElseIf Not (Me.PermanentSetting.Equals(.PermanentSetting)) Then
                Return False
            ElseIf Not (Me.InterfaceSetting.Equals(.InterfaceSetting)) Then
                Return False
            ElseIf Not (Me.NetworkSetting.Equals(.NetworkSetting)) Then
                Return False
            End If
        End With
        ' True only when all four member comparisons succeeded.
        Return True
    End Function

End Class
