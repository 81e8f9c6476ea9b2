' Top-level device record combining authentication, address, the admin setting
' (CDeviceAdminSetting) and the box data (CDeviceBox). Copy and the typed Equals pass down through
' these four children. Each child in turn passes down through its own children, so one call covers
' the whole tree below it. WhatIsMyUnitType reads the panel unit text from
' DeviceAdminSetting.PermanentSetting.Panel.Unit and maps it to a UnitType value.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device")> _
Public Class CDeviceData

#Region "Define"
    ''' <summary>
    ''' All four children are created with the instance, so the chains used by Copy, Equals and
    ''' WhatIsMyUnitType start from non-Nothing objects unless a setter replaced them.
    ''' </summary>
    Private myAuthentication As New CAuthentication() 'Authentication
    Private myAddress As New CAddress() 'Address
    Private myDeviceAdminSetting As New CDeviceAdminSetting() 'Device administration setting
    Private myDeviceBox As New CDeviceBox() 'Device box 
#End Region

#Region "Property"
    'Authentication
    Public Property Authentication() As CAuthentication
        Get
            Return Me.myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            Me.myAuthentication = value
        End Set
    End Property

    'Address
    Public Property Address() As CAddress
        Get
            Return Me.myAddress
        End Get
        Set(ByVal value As CAddress)
            Me.myAddress = value
        End Set
    End Property

    'Device administration setting
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return Me.myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            Me.myDeviceAdminSetting = value
        End Set
    End Property

    'Device box 
    Public Property DeviceBox() As CDeviceBox
        Get
            Return Me.myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            Me.myDeviceBox = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' Creates a new CDeviceData and assigns each child the result of that child's Copy.
    ''' CDeviceAdminSetting.Copy and CDeviceBox.Copy then repeat the same pattern one level down.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim objInfo As New CDeviceData()

        With objInfo
            'Authentication
            .Authentication = Me.Authentication.Copy()
            'Address
            .Address = Me.Address.Copy()
            'Device administration setting
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy()
            'Device box 
            .DeviceBox = Me.DeviceBox.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False at the first of the four children whose Equals fails, in declaration order.
    ''' objInfo and this instance's children must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            'Authentication
            If Not Me.Authentication.Equals(.Authentication) Then
                Return False
            End If
            'Address
            If Not Me.Address.Equals(.Address) Then
                Return False
            End If
            'Device administration setting
            If Not Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) Then
                Return False
            End If
            'Device box
            If Not Me.DeviceBox.Equals(.DeviceBox) Then
                Return False
            End If


            Return True
        End With
    End Function

    ''' <summary>    
    ''' Get unit type
    ''' </summary>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType

        ' Reads through the private field rather than the DeviceAdminSetting property. The value
        ' is the same object, since the property only wraps this field. Throws
        ' NullReferenceException if PermanentSetting or Panel is Nothing.
        Dim tmpUnit As String = Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit

        ' Matches the text exactly against the three known names. For example, "Inch" gives
        ' UnitType.Inch and "InchFraction" gives UnitType.InchFraction.
        Select Case tmpUnit
            Case "Metric"
                Return Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                Return Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return Common.CEnumDefine.UnitType.InchFraction
            ' Any other text, including an empty string, returns Metric, so callers always get one
            ' of the three units and never an error for an unknown value.
            Case Else
                Return Common.CEnumDefine.UnitType.Metric
        End Select

    End Function

#End Region

End Class
