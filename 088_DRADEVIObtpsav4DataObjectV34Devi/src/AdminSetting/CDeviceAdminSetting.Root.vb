' Bundles four groups of device administration settings (detail information, permanent settings,
' interface settings and network settings) into one XML-typed object, with read-write properties
' over private fields. Copy and Equals visit the four parts in the same order and rely on each
' part's own Copy and Equals.
Option Strict Off
Option Explicit On
Namespace AdminSetting
End Namespace

''' <summary>
''' Device Information Class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CDeviceAdminSetting
    ''' <summary>
    ''' Each part is created along with the object, so Copy and Equals can call members on every
    ''' part of a new instance; neither checks for Nothing, and setting a property to Nothing breaks
    ''' both.
    ''' </summary>
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo()
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting = New AdminSetting.CDevicePermanentSetting()
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting = New AdminSetting.CInterfaceSetting()
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting = New AdminSetting.CDeviceNetworkSetting()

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
        Set(ByVal value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property

    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property
    ''' <summary>
    ''' Copy Function Class.
    ''' </summary>
    ''' <returns>New Class.Copy of the class</returns>
    Public Function Copy() As CDeviceAdminSetting
        ' Builds a new instance and overwrites its default parts with the results of each part's
        ' Copy, so the clone holds those results rather than this object's own part references.
        Dim retVal As CDeviceAdminSetting = New CDeviceAdminSetting()
        With retVal
            .DeviceDetailInfo = DeviceDetailInfo.Copy
            .PermanentSetting = PermanentSetting.Copy
            .InterfaceSetting = InterfaceSetting.Copy
            .NetworkSetting = NetworkSetting.Copy
        End With
        Return retVal
    End Function
    ''' <summary>
    ''' Equals Function Class.
    ''' </summary>
    ''' <param name="objInfo">Compare Object</param>
    ''' <returns>True</returns>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing. The comparison stops at the first part that differs and
        ' returns False; True means all four parts reported equal.
        With objInfo
            If DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If NetworkSetting.Equals(.NetworkSetting) = False Then Return False
        End With
        Return True
    End Function

End Class
