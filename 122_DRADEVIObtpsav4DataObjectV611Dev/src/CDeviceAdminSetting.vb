' Holds the device's administrative settings as four parts (detail info, permanent setting,
' interface setting and network setting) in one XML node of the DataObjectV611.Device namespace.
' Each part is created empty in the constructor. Copy rebuilds the object from each part's own
' Copy, and Equals compares the four parts in order, stopping at the first difference.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

#Region "CDeviceAdminSetting"
''' <summary>
''' 機器情報(機器名称/設置場所)
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device")> _
Public Class CDeviceAdminSetting
    ''' <summary>
    ''' Copy and Equals dereference all four fields, so none may be Nothing when they run.
    ''' </summary>
    Private myDeviceDetailInfo As AdminSetting.CDeviceDetailInfo
    Private myPermanentSetting As AdminSetting.CDevicePermanentSetting
    Private myInterfaceSetting As AdminSetting.CInterfaceSetting
    Private myNetworkSetting As AdminSetting.CDeviceNetworkSetting

    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[機器名称]
    ''' </summary>
    Public Property DeviceDetailInfo() As AdminSetting.CDeviceDetailInfo
        Get
            Return Me.myDeviceDetailInfo
        End Get
        Set(ByVal Value As AdminSetting.CDeviceDetailInfo)
            Me.myDeviceDetailInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[永続設定]
    ''' </summary>
    Public Property PermanentSetting() As AdminSetting.CDevicePermanentSetting
        Get
            Return Me.myPermanentSetting
        End Get
        Set(ByVal Value As AdminSetting.CDevicePermanentSetting)
            Me.myPermanentSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[インターフェース設定]
    ''' </summary>
    Public Property InterfaceSetting() As AdminSetting.CInterfaceSetting
        Get
            Return Me.myInterfaceSetting
        End Get
        Set(ByVal Value As AdminSetting.CInterfaceSetting)
            Me.myInterfaceSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[ネットワーク設定]
    ''' </summary>
    Public Property NetworkSetting() As AdminSetting.CDeviceNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As AdminSetting.CDeviceNetworkSetting)
            Me.myNetworkSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' create instance
    ''' </summary>
    Public Sub New()
        ' The constructor guarantees non-Nothing parts for Copy and Equals and provides the
        ' parameterless constructor XmlSerializer needs.
        Me.myDeviceDetailInfo = New AdminSetting.CDeviceDetailInfo()
        Me.myPermanentSetting = New AdminSetting.CDevicePermanentSetting()
        Me.myInterfaceSetting = New AdminSetting.CInterfaceSetting()
        Me.myNetworkSetting = New AdminSetting.CDeviceNetworkSetting()
    End Sub

    ''' <summary>
    ''' create copy of instance
    ''' </summary>
    ''' <returns>copy of instance data</returns>
    Public Overloads Function Copy() As CDeviceAdminSetting
        ' The empty parts made by New are immediately replaced with copies of this object's parts.
        Dim dstCopy As New CDeviceAdminSetting()

        With dstCopy
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy()
            .PermanentSetting = Me.PermanentSetting.Copy()
            .InterfaceSetting = Me.InterfaceSetting.Copy()
            .NetworkSetting = Me.NetworkSetting.Copy()
        End With

        ' Assigning to the function name sets the return value.
        Copy = dstCopy
    End Function
    ''' <summary>
    ''' compare data
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>True:data is match.<br/>
    ''' False:data is not match.</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminSetting) As Boolean
        ' objInfo must not be Nothing, because the With block dereferences it on the first check.
        ' An Object-typed argument binds to Object.Equals, not to this overload.
        With objInfo
            ' The first mismatch returns False, and the later parts are not compared.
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
        ' This line is reached only when DeviceDetailInfo, PermanentSetting, InterfaceSetting and
        ' NetworkSetting all compared equal.
        Return True
    End Function
End Class
#End Region
