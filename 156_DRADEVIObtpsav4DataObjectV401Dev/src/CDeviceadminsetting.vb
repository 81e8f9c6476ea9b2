' Collects four groups of device admin settings (detail info, permanent settings, interface
' settings and network settings), each a child object created with the instance. Copy and Equals
' walk the four children in the same order and delegate to each child's own method, so a new child
' needs adding to both. CDeviceData.WhatIsMyUnitType reads the unit string through
' PermanentSetting, so replacing that child changes the unit it reports. XmlSerializer puts the
' type in the DataObjectV401.Device namespace.
Option Strict On

''' <summary>
''' DeviceAdminSetting
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device")> Public Class CDeviceAdminSetting

#Region "プロパティ"

    ''' <summary>
    ''' DeviceDetailInfo
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceDetailInfo As New AdminSetting.CDeviceDetailInfo
    ''' <summary>
    ''' DeviceDetailInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' PermanentSetting
    ''' </summary>
    ''' <remarks></remarks>
    Private myPermanentSetting As New AdminSetting.CDevicePermanentSetting
    ''' <summary>
    ''' PermanentSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            ' Assigning Nothing here makes CDeviceData.WhatIsMyUnitType, Copy and Equals fail, as
            ' each calls through this child.
            Me.myPermanentSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' InterfaceSetting
    ''' </summary>
    ''' <remarks></remarks>
    Private myInterfaceSetting As New AdminSetting.CInterfaceSetting
    ''' <summary>
    ''' InterfaceSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            Me.myInterfaceSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' NetworkSetting
    ''' </summary>
    ''' <remarks></remarks>
    Private myNetworkSetting As New AdminSetting.CDeviceNetworkSetting
    ''' <summary>
    ''' NetworkSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"


    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceAdminSetting

        ' Starts from a fresh instance whose default children are then overwritten with the
        ' copies, so the defaults made by the field initialisers are discarded.
        Dim cls As New CDeviceAdminSetting

        With cls
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()

        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean

        ' Returns False at the first child whose Equals fails, checking detail info, then
        ' permanent, interface and network settings. With objInfo Nothing, the first access throws
        ' NullReferenceException.
        With objInfo

            If Not (Me.DeviceDetailInfo.Equals(.DeviceDetailInfo)) Then
                Return False
            End If
            If Not (Me.PermanentSetting.Equals(.PermanentSetting)) Then
                Return False
            End If
            If Not (Me.InterfaceSetting.Equals(.InterfaceSetting)) Then
                Return False
            End If
            If Not (Me.NetworkSetting.Equals(.NetworkSetting)) Then
                Return False
            End If
        End With

        ' Reached only when all four children report equal.
        Return True

    End Function

#End Region

End Class
