' Aggregates the authentication, address, administrator-setting and box data of one device, each
' initialized inline to a new empty object. Copy and Equals delegate to the four members in the
' same order. WhatIsMyUnitType maps the panel unit text in the administrator settings to a unit
' enum.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV64s.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' The inline initializers run on every construction, including the one inside Copy, so each
    ''' member starts non-null.
    ''' </summary>
    Private myAuthentication As CAuthentication = New CAuthentication

    Private myAddress As CAddress = New CAddress

    Private myDeviceAdminSetting As CDeviceAdminSetting = New CDeviceAdminSetting

    Private myDeviceBox As CDeviceBox = New CDeviceBox

    Public Property Authentication() As CAuthentication
        Set(ByVal value As CAuthentication)
            myAuthentication = value
        End Set
        Get
            Return myAuthentication
        End Get
    End Property

    Public Property Address() As CAddress
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
        Get
            Return myAddress
        End Get
    End Property

    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
        Get
            Return myDeviceAdminSetting
        End Get
    End Property

    Public Property DeviceBox() As CDeviceBox
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
        Get
            Return myDeviceBox
        End Get
    End Property

    Public Function Copy() As CDeviceData
        ' The new instance's initializer-created members are replaced by the copies below, so none
        ' of those defaults survive.
        Dim cpyDeviceData As CDeviceData = New CDeviceData
        cpyDeviceData.Authentication = Me.Authentication.Copy


        cpyDeviceData.Address = Me.Address.Copy

        cpyDeviceData.DeviceAdminSetting = Me.DeviceAdminSetting.Copy

        cpyDeviceData.DeviceBox = Me.DeviceBox.Copy

        ' Assigning to the function name sets the return value, and the function then ends
        ' normally.
        Copy = cpyDeviceData

    End Function
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            ' objInfo must not be Nothing. Members are compared in the same order as Copy, and the
            ' first mismatch returns False.
            If Not Me.Authentication.Equals(.Authentication) Then
                Return False
            End If
            If Not Me.Address.Equals(.Address) Then
                Return False
            End If

            If Not Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) Then
                Return False
            End If

            If Not Me.DeviceBox.Equals(.DeviceBox) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        Dim unitType As Common.CEnumDefine.UnitType

        ' Reads the panel's Unit text from the permanent settings. Any value other than the three
        ' listed, including empty or unset text, falls back to Metric.
        Select Case Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                unitType = Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                unitType = Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                unitType = Common.CEnumDefine.UnitType.InchFraction
            Case Else
                unitType = Common.CEnumDefine.UnitType.Metric
        End Select

        Return unitType
    End Function

End Class
