' Holds the device's main settings, apart from those of the device administrator and the service
' engineer, as four child objects: detail info, permanent settings, USB interface settings and
' network settings. Copy and Equals both hand off to the children in that order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting

''' <summary>
''' 本体管理者/サービスマンの設定を除いた 本体設定情報
''' </summary>
''' <remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CDeviceAdminSetting

    ''' <summary>
    ''' Each child starts as a new instance, so a newly constructed or deserialized object can be
    ''' copied and compared without Nothing checks. Setting a child to Nothing through its setter
    ''' makes Copy and Equals throw.
    ''' </summary>
    Private myDeviceDetailInfo As New CDeviceDetailInfo
    ''' <summary>MFP本体の簡単設定</summary>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal value As CDeviceDetailInfo)
            myDeviceDetailInfo = value
        End Set
    End Property

    Private myPermanentSetting As New CDevicePermanentSetting
    ''' <summary>デバイス永続設定</summary>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal value As CDevicePermanentSetting)
            myPermanentSetting = value
        End Set
    End Property

    Private myInterfaceSetting As New CInterfaceSetting
    ''' <summary>USBインターフェース接続の機器の設定</summary>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal value As CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property

    Private myNetworkSetting As New CDeviceNetworkSetting
    ''' <summary>MFPのネットワーク設定</summary>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property

    ''' <summary>
    ''' コピーを生成するコンストラクタ
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        ' The result holds the children's Copy results, not this object's child references.
        Dim ret As New CDeviceAdminSetting
        With ret
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With

        Return ret
    End Function

    ''' <summary>
    ''' 等価比較メソッド
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing. The children are checked in declaration order, and the
        ' first that differs returns False.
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
