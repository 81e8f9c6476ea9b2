' Top-level container for one device's data: authentication, address, administrator settings and
' boxes, each held as a child object and serialized under the DataObjectV61.Device XML namespace.
' Copy and Equals pass down into the four children, whose own Copy and Equals do the same in turn,
' so copying or comparing a CDeviceData walks the whole tree. WhatIsMyUnitType reads the panel
' unit string from the permanent settings and maps it to a unit enum value.
Imports System.Xml.Serialization

''' <summary>
''' デバイスデータを包括するクラス
''' </summary>
''' <remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' All four children start as new instances, because Copy, Equals and WhatIsMyUnitType read
    ''' them without Nothing checks.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    ''' <summary>認証情報を表すクラス</summary>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal value As CAuthentication)
            myAuthentication = value
        End Set
    End Property

    Private myAddress As New CAddress
    ''' <summary>アドレス情報</summary>
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal value As CAddress)
            myAddress = value
        End Set
    End Property

    Private myDeviceAdminSetting As New CDeviceAdminSetting
    ''' <summary>本体管理者/サービスマンの設定を除いた 本体設定情報</summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal value As CDeviceAdminSetting)
            myDeviceAdminSetting = value
        End Set
    End Property

    Private myDeviceBox As New CDeviceBox
    ''' <summary>本体で扱える様々なボックスオブジェクトを包含するクラス</summary>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal value As CDeviceBox)
            myDeviceBox = value
        End Set
    End Property

    ''' <summary>
    ''' コピーを生成するコンストラクタ
    ''' </summary>
    Public Function Copy() As CDeviceData
        ' The new object holds the children's Copy results instead of this object's child
        ' references.
        Dim ret As New CDeviceData
        With ret
            .Authentication = Me.Authentication.Copy()
            .Address = Me.Address.Copy()
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy
            .DeviceBox = Me.DeviceBox.Copy()
        End With

        Return ret
    End Function

    ''' <summary>
    ''' 等価比較メソッド
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' objInfo must not be Nothing. The first child that differs, checked from Authentication
        ' through DeviceBox, returns False.
        With objInfo
            If Me.Authentication.Equals(.Authentication) = False Then
                Return False
            End If
            If Me.Address.Equals(.Address) = False Then
                Return False
            End If
            If Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
                Return False
            End If
            If Me.DeviceBox.Equals(.DeviceBox) = False Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' パネル設定の単位から、単位種別を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        Dim unit As String
        ' The chain goes through the field directly, so a DeviceAdminSetting, PermanentSetting or
        ' Panel that is Nothing throws NullReferenceException.
        unit = myDeviceAdminSetting.PermanentSetting.Panel.Unit
        ' Only these three exact strings are recognized, and any other value maps to Metric. For
        ' example, "Inch" gives Inch but "Inches" gives Metric.
        Select Case unit
            Case "Metric" : Return Common.CEnumDefine.UnitType.Metric
            Case "Inch" : Return Common.CEnumDefine.UnitType.Inch
            Case "InchFraction" : Return Common.CEnumDefine.UnitType.InchFraction
            Case Else : Return Common.CEnumDefine.UnitType.Metric
        End Select
    End Function

End Class 'CDeviceData
