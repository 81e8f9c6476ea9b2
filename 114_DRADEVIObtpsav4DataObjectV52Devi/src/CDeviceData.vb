' Bundles a device's authentication, address, admin settings and box data, copying and comparing
' them part by part through each part's own Copy and Equals in that fixed order. WhatIsMyUnitType
' turns the panel unit string inside the admin settings into a CEnumDefine.UnitType value, falling
' back to Metric for anything it does not recognise.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer places this type in the DataObjectV52.Device XML namespace.
''' </summary>
<XmlType(Namespace:="DataObjectV52.Device")> _
Public Class CDeviceData

    ''' <summary>
    ''' All four parts are created with the instance, so the property getters return objects rather
    ''' than Nothing until a caller sets one.
    ''' </summary>
    Private myAuthentication As New CAuthentication
    '<<機器バージョン情報>> 機器
    Private myAddress As New CAddress
    '<<装置更新（機器管理）>> 機器
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    '<<装置更新（機器管理）>> 機器
    Private myDeviceBox As New CDeviceBox

    '***************************************************************
    ' ＜認証機能（#18）＞
    '***************************************************************
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property

    '***************************************************************
    ' <<機器バージョン情報>>(#62)
    '***************************************************************
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

#Region "機器設定(0x03)"
    '***************************************************************
    ' <<装置更新（機器管理）>>(#62)
    '***************************************************************
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    '***************************************************************
    ' <<ボックス情報>>(#62)
    '***************************************************************
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property
#End Region

    '**************************************************
    '　機能　　：オブジェクトコピー
    '**************************************************
    Public Function Copy() As CDeviceData
        ' The new instance's default parts are overwritten by copies of this instance's parts.
        Dim instance As New CDeviceData
        With instance
            .Authentication = Authentication.Copy
            .Address = Address.Copy
            .DeviceAdminSetting = DeviceAdminSetting.Copy
            .DeviceBox = DeviceBox.Copy
        End With
        Copy = instance
    End Function

    '**************************************************
    '　機能　　：オブジェクト内容比較
    ' 変数説明
    '   objInfo：比較対象オブジェクト
    '**************************************************
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' The first part that differs ends the check with False, so later parts are skipped.
        With objInfo
            If Me.Authentication.Equals(.Authentication) = False Then
                Return False
            ElseIf Me.Address.Equals(.Address) = False Then
                Return False
            ElseIf Me.DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
                Return False
            ElseIf Me.DeviceBox.Equals(.DeviceBox) = False Then
                Return False
            End If
        End With
        Return True

    End Function

    '***************************************************************
    '　機能　　：自分の単位タイプを返す 
    ' 変数説明
    ' 戻り値    ：CEnumDefine.UnitType　単位(定数)
    '***************************************************************
    Public Function WhatIsMyUnitType() As CEnumDefine.UnitType
        ' The unit text comes from the nested path PermanentSetting.Panel.Unit of the current
        ' admin setting object.
        Dim my_UnitType As String = myDeviceAdminSetting.PermanentSetting.Panel.Unit
        ' Each known label maps to the enum member of the same name: "Inch" gives Inch,
        ' "InchFraction" gives InchFraction.
        Select Case my_UnitType
            Case "Metric"   '-----「Metric」の場合
                Return CEnumDefine.UnitType.Metric
            Case "Inch"     '-----「Inch」の場合
                Return CEnumDefine.UnitType.Inch
            Case "InchFraction"     '-----「InchFraction」の場合
                Return CEnumDefine.UnitType.InchFraction
            ' Any other text, such as an empty string or "mm", falls back to Metric, so callers
            ' always get one of the three units.
            Case Else
                ' 不明のタイプの時は「Metric」を返す
                Return CEnumDefine.UnitType.Metric
        End Select
    End Function

 
End Class
