' Bundles four administrator setting records (detail information, permanent settings, interface
' settings and network settings) into one XML-serializable object. The constructor creates all
' four empty, Copy rebuilds the object from each member's Copy, and Equals compares the four in
' field order, stopping at the first difference.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting

''' <summary>
''' デバイスの管理者設定
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CDeviceAdminSetting

#Region "Fields"
    ''' <summary>デバイス詳細情報</summary>
    Private myDeviceDetailInfo As CDeviceDetailInfo
    ''' <summary>デバイス永続設定情報</summary>
    Private myPermanentSetting As CDevicePermanentSetting
    ''' <summary>インターフェイス設定</summary>
    Private myInterfaceSetting As CInterfaceSetting
    ''' <summary>ネットワーク設定</summary>
    Private myNetworkSetting As CDeviceNetworkSetting
#End Region

#Region "Property"
    ''' <summary>
    ''' デバイス詳細情報
    ''' </summary>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイス永続設定情報
    ''' </summary>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' インターフェイス設定
    ''' </summary>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal Value As CInterfaceSetting)
            myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ネットワーク設定
    ''' </summary>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' All four members exist from construction, so Copy and Equals can dereference them
        ' directly, and so can callers such as CDeviceData.WhatIsMyUnitType, which reads
        ' PermanentSetting.Panel.
        myDeviceDetailInfo = New CDeviceDetailInfo
        myPermanentSetting = New CDevicePermanentSetting
        myInterfaceSetting = New CInterfaceSetting
        myNetworkSetting = New CDeviceNetworkSetting
    End Sub

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピーされた CDeviceAdminSetting オブジェクト</returns>
    Function Copy() As CDeviceAdminSetting
        ' Starts from a constructed instance whose default members are then overwritten by the
        ' member copies.
        Dim objectInfo As New CDeviceAdminSetting

        With objectInfo
            .DeviceDetailInfo = DeviceDetailInfo.Copy
            .PermanentSetting = PermanentSetting.Copy
            .InterfaceSetting = InterfaceSetting.Copy
            ' NetworkSetting is the last member in the constructor, Copy and Equals. A new member
            ' has to be added to all three to take part in copying and comparison.
            .NetworkSetting = NetworkSetting.Copy
        End With

        Return objectInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>True: 同一である false: 同一でない</returns>
    Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo is read without a null test, so callers must pass an instance. A mismatch in any
        ' member returns False at once.
        With objInfo
            If DeviceDetailInfo.Equals(.DeviceDetailInfo) = False Then Return False
            If PermanentSetting.Equals(.PermanentSetting) = False Then Return False
            If InterfaceSetting.Equals(.InterfaceSetting) = False Then Return False
            If NetworkSetting.Equals(.NetworkSetting) = False Then Return False
        End With

        ' This point is reached only when all four members compare equal.
        Return True
    End Function

#End Region

End Class
