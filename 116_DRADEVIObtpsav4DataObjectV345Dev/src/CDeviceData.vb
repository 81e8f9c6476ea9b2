' Top-level container for one device's data: authentication, address book, administrator settings
' and boxes, each a type of its own. Copy and Equals descend through these four parts, so one call
' copies or compares the whole tree down to each part's own Copy and Equals. WhatIsMyUnitType
' reads the panel unit text from the administrator settings' permanent settings and maps it to a
' UnitType.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

<XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' Every part starts as a new instance, which Copy and Equals depend on, since they call into
    ''' each part without a Nothing check.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス帳
    ''' </summary>
    Private myAddress As New CAddress
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

    Private myDeviceAdminSetting As New CDeviceAdminSetting
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    Private myDeviceBox As New CDeviceBox
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property


    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CDeviceData
        Dim retObj As New CDeviceData
        With retObj
            .Authentication = Me.Authentication.Copy()
            .Address = Me.Address.Copy()
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy()
            .DeviceBox = Me.DeviceBox.Copy()
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' objInfo must not be Nothing. Authentication is compared first, and the first differing
        ' part returns False.
        With objInfo
            If (Me.Authentication.Equals(objInfo.Authentication) = False) Then Return False
            If (Me.Address.Equals(objInfo.Address) = False) Then Return False
            If (Me.DeviceAdminSetting.Equals(objInfo.DeviceAdminSetting) = False) Then Return False

            If (Me.DeviceBox.Equals(objInfo.DeviceBox) = False) Then Return False

        End With

        Return True
    End Function

    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        ' Only the three exact texts choose their unit. Any other text, including an empty or
        ' Nothing value, falls back to Metric, so a Metric result cannot tell an explicit "Metric"
        ' from an unknown one. Every object on the path to Panel must be non-Nothing.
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



End Class
