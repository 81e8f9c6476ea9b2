' Bundles the device's administrative settings into one XML-serializable object: detail info,
' permanent settings, interface settings and TCP/IP settings. Copy builds a new instance whose
' four members come from each member's own Copy. Equals compares the same four members in that
' order and stops at the first difference. Every backing field starts with a new instance, and
' both methods dereference members and the Equals argument without checking for Nothing.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting

''' <summary>機器に関する情報(Admin関連)</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CDeviceAdminSetting

#Region "Property"

  Private myDeviceDetailInfo As New CDeviceDetailInfo
  ''' <summary>センター管理上のその他情報</summary>
  Public Property DeviceDetailInfo() As CDeviceDetailInfo
    Get
      Return Me.myDeviceDetailInfo
    End Get
    Set(ByVal GetValue As CDeviceDetailInfo)
      Me.myDeviceDetailInfo = GetValue
    End Set
  End Property

  Private myPermanentSetting As New CDevicePermanentSetting
  ''' <summary>機器の恒久設定</summary>
  Public Property PermanentSetting() As CDevicePermanentSetting
    Get
      Return Me.myPermanentSetting
    End Get
    Set(ByVal GetValue As CDevicePermanentSetting)
      Me.myPermanentSetting = GetValue
    End Set
  End Property

  Private myInterfaceSetting As New CInterfaceSetting
  ''' <summary>本体インターフェースに関する設定情報</summary>
  Public Property InterfaceSetting() As CInterfaceSetting
    Get
      Return Me.myInterfaceSetting
    End Get
    Set(ByVal GetValue As CInterfaceSetting)
      Me.myInterfaceSetting = GetValue
    End Set
  End Property

  Private myNetworkSetting As New CDeviceNetworkSetting
  ''' <summary>TCP/IP</summary>
  Public Property NetworkSetting() As CDeviceNetworkSetting
    Get
      Return Me.myNetworkSetting
    End Get
    Set(ByVal GetValue As CDeviceNetworkSetting)
      Me.myNetworkSetting = GetValue
    End Set
  End Property

#End Region

#Region "Function"

  ''' <summary>機能情報の新規作成、情報コピー</summary>
  Public Function Copy() As CDeviceAdminSetting
    Dim resultObj As New CDeviceAdminSetting

    With resultObj
      .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
      ' PermanentSetting also holds the panel unit that CDeviceData.WhatIsMyUnitType reads, so a
      ' copy carries that unit setting with it.
      .PermanentSetting = Me.PermanentSetting.Copy
      .InterfaceSetting = Me.InterfaceSetting.Copy
      .NetworkSetting = Me.NetworkSetting.Copy
    End With

    Copy = resultObj

  End Function

  ''' <summary>構造体の中身が同じかを判定する</summary>
  Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean

    ' Returns True only after all four members match; an argument of Nothing throws at the first
    ' member access.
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

    Equals = True

  End Function

#End Region

End Class
