' Groups four nested setting objects for one device, each serialized by XmlSerializer under the
' DataObjectV51.Device namespace and each starting as a new instance. Copy builds a new object
' from each child's Copy. Equals compares through each child's Equals and stops at the first
' mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting

<XmlType([Namespace]:="DataObjectV51.Device")> _
Public Class CDeviceAdminSetting

    '端末IDはパス情報とXMLファイルの属性情報を参照

#Region "  Member Definition  "

    '端末詳細情報
    Private myDeviceDetailInfo As CDeviceDetailInfo = _
            New CDeviceDetailInfo()
    '恒久設定情報
    Private myPermanentSetting As CDevicePermanentSetting = _
            New CDevicePermanentSetting()
    'インタフェース設定情報
    Private myInterfaceSetting As CInterfaceSetting = _
            New CInterfaceSetting()
    'ネットワーク設定情報
    Private myNetworkSetting As CDeviceNetworkSetting = _
            New CDeviceNetworkSetting()

#End Region

#Region "   Property Definition   "

    '端末詳細情報
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
        Get
            Return (myDeviceDetailInfo)
        End Get
    End Property

    '恒久設定情報
    Public Property PermanentSetting() As CDevicePermanentSetting
        Set(ByVal Value As CDevicePermanentSetting)
            ' CDeviceData.WhatIsMyUnitType reads PermanentSetting.Panel.Unit through this object.
            ' Assigning Nothing here makes that call throw, as well as Copy and Equals.
            myPermanentSetting = Value
        End Set
        Get
            Return (myPermanentSetting)
        End Get
    End Property

    'インタフェース設定情報
    Public Property InterfaceSetting() As CInterfaceSetting
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
        Get
            Return (myInterfaceSetting)
        End Get
    End Property

    'ネットワーク設定情報
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
        Get
            Return (myNetworkSetting)
        End Get
    End Property

#End Region

#Region "   Methods  "

    ''' <summary>
    ''' Each default child of the new object is overwritten with the Copy of the matching child
    ''' here, so all four properties must be non-Nothing.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim newClass As New CDeviceAdminSetting()

        With newClass
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With
        Return (newClass)
    End Function

    ''' <summary>
    ''' Checks the four children in declaration order and returns False at the first one whose
    ''' Equals fails. objInfo must not be Nothing, since its properties are read directly.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            If (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo) = False) Then
                Return (False)
            End If
            If (Me.PermanentSetting.Equals(.PermanentSetting) = False) Then
                Return (False)
            End If
            If (Me.InterfaceSetting.Equals(.InterfaceSetting) = False) Then
                Return (False)
            End If
            If (Me.NetworkSetting.Equals(.NetworkSetting) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class
