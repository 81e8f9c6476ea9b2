' Holds the device's administrator-side settings in four members: device detail info, permanent
' setting, interface setting and network setting. Each sits behind a public read-write property
' for XML serialization in the DataObjectV69.Device namespace. The constructor gives each member a
' new default. Copy makes a new instance and replaces each member with its own Copy result, and
' Equals compares the four in the same order, returning False at the first mismatch. None of these
' steps checks for Nothing, so a member set to Nothing makes Copy and Equals throw.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' Setting info of model
''' </summary>
<XmlType(Namespace:="DataObjectV69.Device")> _
Public Class CDeviceAdminSetting
#Region "Member"
    ' Device detail info
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo

    ' Permanet setting
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting

    ' Interface setting
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting

    '###################################################################################
    '### Network setting member Start
    '###################################################################################
    ' Network setting
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting
    '###################################################################################
    '### Network setting member End
    '###################################################################################

#End Region

#Region "Properties"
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

    '###########################################################################
    '### Network setting property Start
    '###########################################################################
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property
    '###########################################################################
    '### Network setting property End
    '###########################################################################
#End Region

#Region "New"

    '''<summary>
    ''' Constructor
    '''</summary>
    Public Sub New()
        ' Every member gets a default here, so Copy and Equals can dereference all four on a new
        ' instance.
        Me.myDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo()
        Me.myPermanentSetting = New AdminSetting.CDevicePermanentSetting
        Me.myInterfaceSetting = New AdminSetting.CInterfaceSetting
        ' Network nstance new
        Me.myNetworkSetting = New AdminSetting.CDeviceNetworkSetting
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' The four defaults made by New are each replaced by the matching member's Copy result.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim cpy As CDeviceAdminSetting = New CDeviceAdminSetting
        With cpy
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            ' Network copy
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With

        Return cpy
    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' Overloads, so it is used only when the argument is typed as CDeviceAdminSetting; a Nothing
    ''' argument throws NullReferenceException rather than returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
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
            ' Network  Equals
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                Return False
            End If
        End With

        ' Reached only when all four member comparisons matched.
        Return True
    End Function

#End Region

End Class
