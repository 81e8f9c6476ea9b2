' Holds all data for one device, with authentication, address, administrator settings and boxes as
' its parts. The constructor creates each part, and Copy and Equals pass down to each part's own
' Copy and Equals in turn. WhatIsMyUnitType reads the panel unit text from the permanent settings
' and maps it to the unit enumeration.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
''' <summary>複合機のデータを扱う機能を提供します。</summary>
''' <remarks>複合機のデータ</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CDeviceData

    Private myAuthentication As CAuthentication
    Private myAddress As CAddress
    Private myDeviceAdminSetting As CDeviceAdminSetting
    Private myDeviceBox As CDeviceBox

    ''' <summary>認証情報</summary>
    ''' <remarks>認証情報</remarks>
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property

    ''' <summary>アドレス情報</summary>
    ''' <remarks>アドレス情報</remarks>
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property

    ''' <summary>管理者設定</summary>
    ''' <remarks>管理者設定</remarks>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            myDeviceAdminSetting = Value
        End Set
    End Property

    ''' <summary>BOX情報</summary>
    ''' <remarks>BOX情報</remarks>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            myDeviceBox = Value
        End Set
    End Property

    ''' <summary>コンストラクタ</summary>
    ''' <remarks>コンストラクタ</remarks>
    Public Sub New()
        ' Every part is created up front, so the recursive Copy and Equals below find an object at
        ' each level.
        myAuthentication = New CAuthentication
        myAddress = New CAddress
        myDeviceAdminSetting = New CDeviceAdminSetting
        myDeviceBox = New CDeviceBox
    End Sub

    ''' <c>Copy</c>メソッドは自分自身のコピーを作成します。
    ''' <remarks><c>Copy</c>メソッドは自分自身を返します。</remarks>
    Public Function Copy() As CDeviceData
        'クラス生成
        Dim copyInfo As New CDeviceData
        ' Each part copies itself, so the copy shares no part object with this instance.
        With copyInfo
            .Authentication = Authentication.Copy()
            .Address = Me.Address.Copy()
            .DeviceAdminSetting = DeviceAdminSetting.Copy()
            .DeviceBox = DeviceBox.Copy()
        End With
        'コピー後のオブジェクトを返す
        Return copyInfo
    End Function

    ''' <c>Equals</c>メソッドはデータが等しいか確認します。
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <remarks><c>Equals</c>メソッドは対象となるオブジェクトの全てのプロパティが完全一致である場合のみTrueを返します。</remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        'データ比較する
        With objInfo
            ' An objInfo of Nothing throws here. The first part that differs ends the comparison.
            If Not Authentication.Equals(.Authentication) Then Return False
            If Not Me.Address.Equals(.Address) Then Return False
            If Not DeviceAdminSetting.Equals(.DeviceAdminSetting) Then Return False
            If Not DeviceBox.Equals(.DeviceBox) Then Return False
        End With
        Return True
    End Function

    ''' <summary>本体の単位系を取得します。</summary>
    ''' <returns>単位系(該当なしの場合はMetric)</returns>
    Public Function WhatIsMyUnitType() As CEnumDefine.UnitType
        ' The unit text is read through DeviceAdminSetting, PermanentSetting and Panel; each level
        ' must be set or this line throws. The text is matched against three exact values.
        Select Case myDeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                Return CEnumDefine.UnitType.Metric
            Case "Inch"
                Return CEnumDefine.UnitType.Inch
            Case "InchFraction"
                Return CEnumDefine.UnitType.InchFraction
        End Select
        ' Any other text, including an empty value, falls through to Metric; for example, "mm"
        ' returns Metric.
        Return CEnumDefine.UnitType.Metric
    End Function

End Class
