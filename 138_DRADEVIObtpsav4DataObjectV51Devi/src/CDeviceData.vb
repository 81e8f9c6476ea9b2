' Top-level device object that joins authentication, address, the settings tree of
' CDeviceAdminSetting and the box tree of CDeviceBox, serialized under the DataObjectV51.Device
' namespace. Copy and Equals delegate to the four children in the same way as the other device
' classes. WhatIsMyUnitType reads the panel unit string from the nested settings and maps it onto
' the UnitType enum, falling back to Metric.
Imports System.Xml.Serialization

<XmlType([Namespace]:="DataObjectV51.Device")> _
Public Class CDeviceData


    '端末IDはパス情報とXMLファイルの属性情報を参照

#Region "    Memeber Definition   "

    '認証情報
    Private myAuthentication As CAuthentication = _
        New CAuthentication()
    'IPアドレス情報
    Private myAddress As CAddress = _
        New CAddress()
    '端末環境情報
    Private myDeviceAdminSetting As CDeviceAdminSetting = _
        New CDeviceAdminSetting()
    'ドキュメントボックス環境情報
    Private myDeviceBox As CDeviceBox = _
        New CDeviceBox()
#End Region

#Region "  Property Definition   "

    '認証情報
    Public Property Authentication() As CAuthentication
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
        Get
            Return (myAuthentication)
        End Get
    End Property

    'IPアドレス情報
    Public Property Address() As CAddress
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
        Get
            Return (myAddress)
        End Get
    End Property

    '端末環境情報
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
        Get
            Return (myDeviceAdminSetting)
        End Get
    End Property

    'ドキュメントボックス環境情報
    Public Property DeviceBox() As CDeviceBox
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
        Get
            Return (myDeviceBox)
        End Get
    End Property

#End Region

#Region "    Methods   "

    ''' <summary>
    ''' Builds a new object from each child's Copy, so all four properties must hold instances.
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim newClass As New CDeviceData()

        With newClass
            .Authentication = Me.Authentication.Copy()
            .Address = Me.Address.Copy()
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy()
            .DeviceBox = Me.DeviceBox.Copy()
        End With
        Return (newClass)

    End Function

    ''' <summary>
    ''' Compares children in declaration order, Authentication first, and the first mismatch returns
    ''' False. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        With objInfo

            If Me.Authentication.Equals(.Authentication) = False Then
                Return (False)
            End If
            If Me.Address.Equals(.Address) = False Then
                Return (False)
            End If
            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
                Return (False)
            End If
            If Me.DeviceBox.Equals(.DeviceBox) = False Then
                Return (False)
            End If

        End With
        Return (True)
    End Function

#End Region

#Region "    Functions  "
    '本機のUnitTypeを取得する
    Public Function WhatIsMyUnitType() As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.UnitType

        ' Reads through the field rather than the DeviceAdminSetting property, down the chain
        ' PermanentSetting, Panel, Unit. A Nothing object at any step throws before the mapping
        ' runs.
        Dim strUnitType As String = Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit

        ' Only the three listed strings are recognised. For example, "Inch" gives Inch and
        ' "InchFraction" gives InchFraction, while "" or "mm" fall to Case Else. A Nothing string
        ' matches no case, because Visual Basic compares Nothing as an empty string.
        Select Case strUnitType
            Case "Metric"
                Return (Common.CEnumDefine.UnitType.Metric)
            Case "Inch"
                Return (Common.CEnumDefine.UnitType.Inch)
            Case "InchFraction"
                Return (Common.CEnumDefine.UnitType.InchFraction)
            ' Every unrecognised value, including empty or Nothing, is reported as Metric, so a
            ' caller cannot tell a real Metric setting from an unknown one.
            Case Else
                Return (Common.CEnumDefine.UnitType.Metric)
        End Select

    End Function

#End Region

End Class
