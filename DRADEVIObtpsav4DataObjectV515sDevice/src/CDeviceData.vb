' The root device data object, composing authentication, address, administrator-setting and box
' data into one XML-serializable graph. Copy and Equals delegate to the four parts, and each part
' delegates further to its own members, so one call copies or compares the whole tree.
' WhatIsMyUnitType reads the panel unit text from the permanent settings and maps it to the
' UnitType enum.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CDeviceData
    ''' <summary>
    ''' Every part is created with New, so a new CDeviceData is fully populated before any property
    ''' is set.
    ''' </summary>
    Private myAuthentication As New CAuthentication                                                                                      ' UserAuth データオブジェクト 
    Private myAddress As New CAddress                                                                                              ' Device data object - There is only one.
    Private myDeviceAdminSetting As New CDeviceAdminSetting                                                                               ' Administrator - Setup
    Private myDeviceBox As New CDeviceBox                                                                                 ' User Box - There is more than one.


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

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds the copy from the four parts' Copy methods, which in turn copy their own members.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim setData As New CDeviceData
        With setData
            .Authentication = Authentication.Copy
            .Address = Me.Address.Copy
            .DeviceAdminSetting = DeviceAdminSetting.Copy
            .DeviceBox = DeviceBox.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' Returns False at the first differing part. objInfo must not be Nothing, because its parts
    ''' are read unchecked.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo
            If Authentication.Equals(.Authentication) = False Then Return False
            If Me.Address.Equals(.Address) = False Then Return False
            If DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then Return False
            If DeviceBox.Equals(.DeviceBox) = False Then Return False
        End With
        Return True
    End Function

    '***************************************************************************************
    '* Function:    WhatIsMyUnitType
    ' 
    '* Description:  Returns the DataObjectV515s.Device.Common.CEnumDefine.UnitType 
    '*            value that best represents the device.               
    '* Output:           DataObjectV515s.Device.Common.CEnumDefine.UnitType 
    ' ************************************************************************************

    Public Function WhatIsMyUnitType() As DataObjectV515s.Device.Common.CEnumDefine.UnitType
        '----------------------------------------------------------
        ' Gets the Unit setting from the String.
        '----------------------------------------------------------
        ' Output: new UnitMode
        '----------------------------------------------------------


        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            ' Each of the three recognized texts maps to the enum member of the same name; for
            ' example, "InchFraction" returns UnitType.InchFraction.
            Case "Metric"
                Return (DataObjectV515s.Device.Common.CEnumDefine.UnitType.Metric)

            Case "Inch"
                Return (DataObjectV515s.Device.Common.CEnumDefine.UnitType.Inch)

            Case "InchFraction"
                Return (DataObjectV515s.Device.Common.CEnumDefine.UnitType.InchFraction)

            ' Any other text, Nothing included, returns Metric, so Metric is both a recognized
            ' value and the fallback.
            Case Else
                ' This really shouldnt happen...
                Return (DataObjectV515s.Device.Common.CEnumDefine.UnitType.Metric)
        End Select
    End Function
End Class
