' Top-level device data object holding authentication, address, administrative settings and box
' data. Copy is deep and Equals compares part by part, both delegating to each part's own methods.
' WhatIsMyUnitType reads the panel unit text from the administrative settings and turns it into a
' UnitType value.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CDeviceData

#Region "プロパティ"
    Private myAuthentication As CAuthentication
    Private myAddress As CAddress
    Private myDeviceAdminSetting As CDeviceAdminSetting
    Private myDeviceBox As CDeviceBox

    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property

    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property
#End Region

#Region "初期化メソッド"
    ''' <summary>
    ''' Builds all four parts, so a new instance has a complete tree one level down.
    ''' </summary>
    Public Sub New()
        myAuthentication = New CAuthentication
        myAddress = New CAddress
        myDeviceAdminSetting = New CDeviceAdminSetting
        myDeviceBox = New CDeviceBox

    End Sub
#End Region

#Region "データ複製用メソッド"
    Public Function Copy() As CDeviceData
        Dim objInfo As New CDeviceData
        With objInfo
            .Authentication = Me.Authentication.Copy()
            .Address = Me.Address.Copy()
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy()
            .DeviceBox = Me.DeviceBox.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Authentication is compared first, so a difference there returns False before the other three
    ''' parts are read. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            If Me.Authentication.Equals(.Authentication) = False Then Return False

            If Me.Address.Equals(.Address) = False Then Return False


            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
            If Me.DeviceBox.Equals(.DeviceBox) = False Then Return False

        End With
        Return True
    End Function
#End Region

#Region "単位取得メソッド"
    ''' <summary>
    ''' Maps the texts "Metric", "Inch" and "InchFraction" to the matching UnitType; any other text,
    ''' such as "Millimeter", falls back to Metric. Reading the field chain through
    ''' myDeviceAdminSetting, PermanentSetting and Panel needs every link to be non-Nothing.
    ''' </summary>
    Public Function WhatIsMyUnitType() As UnitType
        Select Case Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                Return UnitType.Metric
            Case "Inch"
                Return UnitType.Inch
            Case "InchFraction"
                Return UnitType.InchFraction
            Case Else
                Return UnitType.Metric
        End Select
    End Function
#End Region

End Class
