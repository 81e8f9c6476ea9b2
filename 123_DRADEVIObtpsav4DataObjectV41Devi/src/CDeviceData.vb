' Top-level device data object that combines authentication, an address, the CDeviceAdminSetting
' settings tree and the CDeviceBox box tree. Copy and Equals defer to those four children's own
' Copy and Equals. CDeviceAdminSetting and CDeviceBox in turn defer to their own children, so one
' call here covers everything those methods reach. WhatIsMyUnitType reads the panel unit string
' from the permanent settings and maps it onto CEnumDefine.UnitType.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

<XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CDeviceData

#Region "Attribute"

    ''' <summary>
    ''' 認証情報
    ''' </summary>
    Private myAuthentication As New CAuthentication

    ''' <summary>
    ''' アドレス
    ''' </summary>
    Private myAddress As New CAddress

    ''' <summary>
    ''' デバイス管理設定 
    ''' </summary>
    Private myDeviceAdminSetting As New CDeviceAdminSetting

    ''' <summary>
    ''' ボックス
    ''' </summary>
    Private myDeviceBox As New CDeviceBox

#End Region

#Region "Properties"

    ''' <summary>
    ''' 認証情報
    ''' </summary>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス
    ''' </summary>
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイス管理設定 
    ''' </summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ボックス
    ''' </summary>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property

#End Region

#Region "Constractor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    Public Function Copy() As CDeviceData
        ' Each child of the new object comes from that child's Copy; a child set to Nothing makes
        ' this throw.
        Dim objCDD As New CDeviceData
        With objCDD
            .Authentication = Me.Authentication.Copy
            .Address = Me.Address.Copy
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy
            .DeviceBox = Me.DeviceBox.Copy
        End With
        Copy = objCDD
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' objInfo must not be Nothing; authentication, address, admin settings and box are
        ' compared in that order, stopping at the first False.
        With objInfo
            If Me.Authentication.Equals(.Authentication) = False Then
                Equals = False
                Exit Function
            End If
            If Me.Address.Equals(.Address) = False Then
                Equals = False
                Exit Function
            End If
            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
                Equals = False
                Exit Function
            End If
            If Me.DeviceBox.Equals(.DeviceBox) = False Then
                Equals = False
                Exit Function
            End If

        End With
        Equals = True
    End Function
#End Region

#Region "WhatIs"

    ''' <summary>
    ''' Unit type from the panel setting
    ''' </summary>
    Public Function WhatIsMyUnitType() As CEnumDefine.UnitType

        ' Reads through myDeviceAdminSetting, its PermanentSetting and Panel, so each of these
        ' must be non-Nothing or this throws NullReferenceException.
        Select Case Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit
            ' Each Case matches the whole string: "Metric" gives Metric, "Inch" gives Inch and
            ' "InchFraction" gives InchFraction.
            Case "Metric"
                WhatIsMyUnitType = CEnumDefine.UnitType.Metric
            Case "Inch"
                WhatIsMyUnitType = CEnumDefine.UnitType.Inch
            Case "InchFraction"
                WhatIsMyUnitType = CEnumDefine.UnitType.InchFraction
            ' Any other value, such as "cm" or a unit left Nothing, falls back to Metric. An
            ' explicit "Metric" and an unknown unit therefore return the same result and callers
            ' cannot tell them apart.
            Case Else
                WhatIsMyUnitType = CEnumDefine.UnitType.Metric
        End Select

    End Function

#End Region

End Class
