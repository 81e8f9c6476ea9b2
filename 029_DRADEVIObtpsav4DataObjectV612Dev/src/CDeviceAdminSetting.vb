' Combines four device administration setting objects (detail information, permanent setting,
' interface setting and network setting) so they can be serialized, cloned and compared as one
' unit. Copy replaces each part of a new instance with that part's own Copy result. Equals
' compares the four parts in field order and stops at the first mismatch.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting

<XmlType(Namespace:="DataObjectV612.Device")> _
Public Class CDeviceAdminSetting

    '------------------------------------------------------------------------------------
    'private
    '------------------------------------------------------------------------------------
    Private myDeviceDetailInfo As New CDeviceDetailInfo
    Private myPermanentSetting As New CDevicePermanentSetting
    Private myInterfaceSetting As New CInterfaceSetting
    Private myNetworkSetting As New CDeviceNetworkSetting

    '------------------------------------------------------------------------------------
    'public
    '------------------------------------------------------------------------------------
    ' (get/set)
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return (myDeviceDetailInfo)
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return (myPermanentSetting)
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return (myInterfaceSetting)
        End Get
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return (myNetworkSetting)
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor; the field initializers already
    ''' create all four parts.
    ''' </summary>
    Public Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' How deep the clone goes depends on the four parts' own Copy methods.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim copydata As New CDeviceAdminSetting
        With copydata
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return copydata
    End Function

    ''' <summary>
    ''' Overload for a CDeviceAdminSetting argument, which must not be Nothing; it returns True only
    ''' when all four parts compare equal, and a call through an Object reference still uses
    ''' Object.Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo

            If (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False) Then
                Return False
            End If
            If (Me.PermanentSetting.Equals(.PermanentSetting) = False) Then
                Return False
            End If
            If (Me.InterfaceSetting.Equals(.InterfaceSetting) = False) Then
                Return False
            End If
            If (Me.NetworkSetting.Equals(.NetworkSetting) = False) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
