Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common


''' <summary>
''' Device data object class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CDeviceData
    ''' <summary>
    ''' An object includes all authentication settings of a specific device.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    ''' <summary>
    ''' Address infomations
    ''' </summary>
    Private myAddress As New CAddress
    ''' <summary>
    ''' Device's admin setting.
    ''' </summary>
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    ''' <summary>
    ''' Filed contains device's box
    ''' </summary>
    Private myDeviceBox As New CDeviceBox


    ''' <summary>
    ''' An object includes all authentication settings of a specific device.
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
    ''' Address infomations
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
    ''' Device's admin setting
    ''' </summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Device's box
    ''' </summary>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property

    ''' <summary>
    ''' Copy Function Class.
    ''' </summary>
    ''' <returns>New Class.Copy of the class</returns>
    Public Function Copy() As CDeviceData
        ' Each of the four parts comes from its own Copy. A part set to Nothing throws
        ' NullReferenceException.
        Dim retVal As New CDeviceData
        With retVal
            .Authentication = Authentication.Copy()
            .Address = Address.Copy()
            .DeviceAdminSetting = DeviceAdminSetting.Copy
            .DeviceBox = DeviceBox.Copy
        End With
        Return retVal
    End Function
    ''' <summary>
    ''' Equals Function Class.
    ''' </summary>
    ''' <param name="objInfo">Compare Object</param>
    ''' <returns>True</returns>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' Compares authentication, address, admin setting and box in that order, and stops at
        ' the first mismatch. A Nothing argument throws NullReferenceException.
        With objInfo
            If Authentication.Equals(.Authentication) = False Then Return False
            If Address.Equals(.Address) = False Then Return False
            If DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
            If DeviceBox.Equals(.DeviceBox) = False Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' Maps the panel unit text to UnitType. Only the three listed texts are recognised. Any
    ''' other value falls back to Metric, so callers cannot tell an unrecognised unit from
    ''' "Metric".
    ''' </summary>
    Public Function WhatIsMyUnitType() As CEnumDefine.UnitType
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                Return CEnumDefine.UnitType.Metric
            Case "Inch"
                Return CEnumDefine.UnitType.Inch
            Case "InchFraction"

                Return CEnumDefine.UnitType.InchFraction
            Case Else
                Return CEnumDefine.UnitType.Metric
        End Select
    End Function

End Class
