' Holds the device's admin settings as four parts (detail info, permanent settings, interface
' settings and network settings), each behind a read/write property that XmlSerializer writes
' under the DataObjectV60.Device namespace. Copy and Equals handle the four parts in the same
' order and delegate to each part's own method. CDeviceData uses this class as a part, and its
' WhatIsMyUnitType reads the panel unit from PermanentSetting.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting

''' <summary>
''' 機器管理設定データ保持クラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CDeviceAdminSetting

#Region " Fields "

    ''' <summary>
    ''' All four parts are created with default instances, so a new object can be copied or compared
    ''' before anything is assigned.
    ''' </summary>
    Private myDeviceDetailInfo As New CDeviceDetailInfo
    ''' <summary>
    ''' PermanentSetting is read directly by CDeviceData.WhatIsMyUnitType through its Panel.Unit
    ''' text.
    ''' </summary>
    Private myPermanentSetting As New CDevicePermanentSetting
    Private myInterfaceSetting As New CInterfaceSetting
    Private myNetworkSetting As New CDeviceNetworkSetting

#End Region

#Region " Properties "

    ''' <summary>
    ''' 機器詳細情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As CDeviceDetailInfo)
            ' Stores the value unchecked; Copy and Equals later call into it.
            Me.myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器恒久設定情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal Value As CDevicePermanentSetting)
            Me.myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' インタフェース設定情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal Value As CInterfaceSetting)
            Me.myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ネットワーク設定情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceAdminSetting
        ' The clone's default parts are replaced one by one with copies of this object's parts.
        Dim aCloneData As New CDeviceAdminSetting

        With aCloneData
            '----------------------------------------------------------------------
            ' 機器詳細情報 Setting
            '----------------------------------------------------------------------
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            '----------------------------------------------------------------------
            ' 機器恒久設定情報 Setting
            '----------------------------------------------------------------------
            .PermanentSetting = Me.PermanentSetting.Copy
            '----------------------------------------------------------------------
            ' インタフェース設定情報 Setting
            '----------------------------------------------------------------------
            .InterfaceSetting = Me.InterfaceSetting.Copy
            '----------------------------------------------------------------------
            ' ネットワーク設定情報 Setting
            '----------------------------------------------------------------------
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        ' The clone holds only what the four part Copy calls returned.
        Return aCloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo is not checked for Nothing, so a Nothing argument raises NullReferenceException
        ' on the first part. The first part that differs returns False, and later parts are not
        ' compared.
        With objInfo
            '----------------------------------------------------------------------
            ' 機器詳細情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器恒久設定情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.PermanentSetting.Equals(.PermanentSetting)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' インタフェース設定情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.InterfaceSetting.Equals(.InterfaceSetting)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' ネットワーク設定情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.NetworkSetting.Equals(.NetworkSetting)) Then
                Return False
            End If
        End With
        ' Reached only when all four parts reported equal.
        Return True
    End Function

#End Region

End Class
