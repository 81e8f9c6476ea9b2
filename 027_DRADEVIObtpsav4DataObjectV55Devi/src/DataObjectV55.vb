' Defines four container classes that assemble nested data objects: CDeviceData holds
' authentication, address, an admin-setting container and a box container, while CDeviceVersionInf
' holds two version objects. Each constructor creates every child, so none starts as Nothing. Copy
' rebuilds the tree by calling each child's Copy, and Equals walks the children in order and
' returns False at the first that reports a difference. CDeviceData also maps the unit string
' found under its admin settings to a UnitType value, and all four classes carry an XmlType
' attribute placing them in the DataObjectV55.Device XML namespace.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Version

''' <summary>
''' Description of CDeviceAdminSetting.
''' </summary>
<XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CDeviceAdminSetting

#Region "メンバー変数"
    ''' <summary>
    ''' Each of these four fields is filled by the constructor; Copy and Equals dereference them
    ''' without checks, so a property set to Nothing makes those methods throw.
    ''' </summary>
    Private myDeviceDetailInfo As CDeviceDetailInfo
    Private myPermanentSetting As CDevicePermanentSetting
    Private myInterfaceSetting As CInterfaceSetting
    Private myNetworkSetting As CDeviceNetworkSetting
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' The getter returns the live child, so a change made through it is a change to this object;
    ''' Copy is the way to get a detached version.
    ''' </summary>
    Public Property DeviceDetailInfo() As CDeviceDetailInfo
        Get
            Return myDeviceDetailInfo
        End Get
        Set(ByVal value As CDeviceDetailInfo)
            myDeviceDetailInfo = value
        End Set
    End Property

    Public Property PermanentSetting() As CDevicePermanentSetting
        Get
            Return myPermanentSetting
        End Get
        Set(ByVal value As CDevicePermanentSetting)
            myPermanentSetting = value
        End Set
    End Property

    Public Property InterfaceSetting() As CInterfaceSetting
        Get
            Return myInterfaceSetting
        End Get
        Set(ByVal value As CInterfaceSetting)
            myInterfaceSetting = value
        End Set
    End Property

    Public Property NetworkSetting() As CDeviceNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As CDeviceNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property
#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' Calling MyBase.New explicitly runs the Object constructor first; the four New statements
    ''' then guarantee every child exists, which both Copy and Equals rely on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        myDeviceDetailInfo = New CDeviceDetailInfo()
        myPermanentSetting = New CDevicePermanentSetting
        myInterfaceSetting = New CInterfaceSetting
        myNetworkSetting = New CDeviceNetworkSetting
    End Sub

#End Region

#Region "インタフェース　実装"
    ''' <summary>
    ''' The new object first receives freshly constructed children from New, and each is then
    ''' replaced by a copy of the matching child here, so those defaults are discarded. How deep the
    ''' result goes depends on each child class's own Copy.
    ''' </summary>
    Public Function Copy() As CDeviceAdminSetting
        Dim objCopy As New CDeviceAdminSetting()
        With objCopy
            .DeviceDetailInfo = Me.DeviceDetailInfo.Copy
            .PermanentSetting = Me.PermanentSetting.Copy
            .InterfaceSetting = Me.InterfaceSetting.Copy
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Children are compared in declaration order and the first False ends the check; objInfo must
    ''' not be Nothing, because the With block reads its properties. Which Equals overload each line
    ''' binds to depends on what the child class declares.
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
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                Return False
            End If

        End With
        Return True
    End Function

#End Region


End Class

''' <summary>
''' Description of CDeviceBox.
''' </summary>
<XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CDeviceBox

#Region "プロパティ"
    ''' <summary>
    ''' The backing field myUserBoxList is declared in the member-variable region below; VB allows a
    ''' property to use a field declared after it.
    ''' </summary>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal value As Box.CUserBoxList)
            myUserBoxList = value
        End Set
    End Property

    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal value As Box.CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property

    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal value As Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property

    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property

#End Region

#Region "メンバー変数"
    Private myUserBoxList As Box.CUserBoxList
    Private myRelayBoxList As Box.CRelayBoxList
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Creates all four box containers so Copy and Equals never meet a Nothing child on a new
    ''' object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        myUserBoxList = New Box.CUserBoxList
        myRelayBoxList = New Box.CRelayBoxList
        myBulletinBoardBoxList = New Box.CBulletinBoardBoxList
        myBoxConfigurationInfo = New Box.CBoxConfigurationInfo
    End Sub
#End Region

#Region "インタフェース　実装"
    ''' <summary>
    ''' Follows the same pattern as CDeviceAdminSetting.Copy: every list is duplicated through its
    ''' own Copy rather than shared.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim objCopy As New CDeviceBox()
        With objCopy
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Lists are compared in the same order as Copy assigns them, and any single list reporting a
    ''' difference makes the result False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) _
                                        As [Boolean]
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then
                Return False
            End If
            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then
                Return False
            End If
            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Return False
            End If
            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region

End Class

''' <summary>
''' Description of CDeviceData.
''' </summary>
<XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CDeviceData

#Region "プロパティ"
    ''' <summary>
    ''' Like the other properties here, the getter hands out the stored child itself, not a copy.
    ''' </summary>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            myAuthentication = value
        End Set
    End Property
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
    End Property
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
    End Property
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property
#End Region

#Region "メンバー変数"
    Private myAuthentication As CAuthentication
    Private myAddress As CAddress
    Private myDeviceAdminSetting As CDeviceAdminSetting
    Private myDeviceBox As CDeviceBox
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' The admin-setting child built here runs CDeviceAdminSetting's constructor, which in turn
    ''' creates that object's four children, so a new CDeviceData already has populated children one
    ''' level further down.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        myAuthentication = New CAuthentication
        myAddress = New CAddress
        myDeviceAdminSetting = New CDeviceAdminSetting
        myDeviceBox = New CDeviceBox
    End Sub
#End Region

#Region "インタフェース　実装"
    ''' <summary>
    ''' DeviceAdminSetting.Copy and DeviceBox.Copy are the methods defined above, so those two
    ''' branches are duplicated child by child as well.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim objCopy As New CDeviceData()
        With objCopy
            .Authentication = Me.Authentication.Copy
            .Address = Me.Address.Copy
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy
            .DeviceBox = Me.DeviceBox.Copy
        End With
        Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceData) _
                                        As [Boolean]
        With objInfo
            If Me.Authentication.Equals(.Authentication) = False Then
                Return False
            End If
            If Me.Address.Equals(.Address) = False Then
                Return False
            End If
            ' This binds to CDeviceAdminSetting.Equals(CDeviceAdminSetting), and the next check to
            ' CDeviceBox's typed overload, both defined above, so they compare content rather than
            ' references.
            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
                Return False
            End If
            If Me.DeviceBox.Equals(.DeviceBox) = False Then
                Return False
            End If

        End With
        Return True
    End Function

    '外部から呼ばれる際の返り値となるunitTypeを取得する
    Public Function WhatIsMyUnitType() As Device.Common.CEnumDefine.UnitType

        ' Reads the unit string through the admin settings, the permanent setting and its panel,
        ' and every one of those objects must exist. A value matching none of the three labels,
        ' such as an empty string or "Millimeter", falls through to Case Else.
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit

            Case "Metric"
                Return Device.Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                Return Device.Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return Device.Common.CEnumDefine.UnitType.InchFraction
            ' The default repeats the Metric result, so Metric is returned both for "Metric" and
            ' for any unlisted text.
            Case Else
                Return Device.Common.CEnumDefine.UnitType.Metric

        End Select

    End Function

#End Region


End Class

''' <summary>
''' Groups two version-information objects under the same XML namespace as the other containers,
''' with the same create, copy and compare pattern.
''' </summary>
<XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CDeviceVersionInf

#Region "プロパティ"
    Public Property MIBVersionInf() As CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal value As CMibVersionInf)
            myMIBVersionInf = value
        End Set
    End Property

    Public Property OpenApiVersionInf() As COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal value As COpenAPIVersionInf)
            myOpenApiVersionInf = value
        End Set
    End Property

#End Region

#Region "メンバー変数"
    Private myMIBVersionInf As CMibVersionInf
    Private myOpenApiVersionInf As COpenAPIVersionInf
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Both version objects are created so that Copy and Equals can call into them straight away.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        myMIBVersionInf = New CMibVersionInf
        myOpenApiVersionInf = New COpenAPIVersionInf
    End Sub
#End Region

#Region "インタフェース　実装"
    Public Function Copy() As CDeviceVersionInf
        Dim objCopy As New CDeviceVersionInf()
        With objCopy
            .MIBVersionInf = Me.MIBVersionInf.Copy
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Returns False as soon as MIBVersionInf differs, without looking at OpenApiVersionInf.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) _
                                        As [Boolean]
        With objInfo
            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then
                Return False
            End If
            If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region
End Class
