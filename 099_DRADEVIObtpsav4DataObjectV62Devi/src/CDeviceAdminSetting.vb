' Bundles a device's administrative settings for XML serialization: detail information, permanent
' settings, interface settings and network settings. Copy and Equals handle these four members in
' the same order by handing each to its own Copy or Equals, so a member added to the class has to
' be added to both.
Imports System.Xml.Serialization
''' <summary>
''' Serialized elements of this type are qualified with the DataObjectV62.Device XML namespace.
''' </summary>
<XmlType(Namespace:="DataObjectV62.Device")> _
Public Class CDeviceAdminSetting
    ''' <summary>
    ''' デバイス詳細情報
    ''' </summary>
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo
    ''' <summary>
    ''' デバイス詳細情報プロパティ
    ''' </summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 一時設定情報
    ''' </summary>
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting
    ''' <summary>
    ''' 一時設定情報
    ''' </summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' インタフェース情報
    ''' </summary>
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
    ''' <summary>
    ''' インタフェースプロパティ
    ''' </summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ネットワーク情報
    ''' </summary>
    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting
    ''' <summary>
    ''' デバイス用、ネットワークプロパティ
    ''' </summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーされたCDeviceスロットオブジェクト</returns>
    Public Function Copy() As CDeviceAdminSetting
        '新しいインスタンスを作成する
        Dim myObj As New CDeviceAdminSetting
        With myObj
            ' Each member's Copy replaces the default created by New CDeviceAdminSetting. A member
            ' left out would stay at that default, and a Nothing member makes its Copy call throw.
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return myObj
    End Function

    ''' <summary>
    ''' 全てのパラメータ情報が一致するか確認する
    ''' </summary>
    ''' <param name="objInfo">デバイス管理情報</param>
    ''' <returns>True：一致　False：不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        With objInfo
            ' objInfo must not be Nothing. Comparison stops at the first unequal member and
            ' returns False.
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
        ' Reached only when all four members matched. This is an overload, not an override, so
        ' Object.Equals still applies through Object references.
        Return True
    End Function
End Class
