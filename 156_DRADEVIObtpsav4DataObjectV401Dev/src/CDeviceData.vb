' Groups a device's authentication, address, admin settings and box data into one object, each
' held in a child object created when the instance is built. Copy and Equals walk the same four
' children in the same order and hand the work to each child's own Copy or Equals, so a new child
' must be added to both. WhatIsMyUnitType reaches through the admin settings to the panel unit
' string and turns it into a unit enum value. XmlSerializer places the type in the
' DataObjectV401.Device namespace.
Option Strict On

''' <summary>
''' デバイス情報格納クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device")> Public Class CDeviceData

#Region "プロパティ"

    ''' <summary>
    ''' 認証情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthentication As New CAuthentication
    ''' <summary>
    ''' 認証情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Authentication() As CAuthentication
        Get
            Return Me.myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            Me.myAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレス情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myAddress As New CAddress
    ''' <summary>
    ''' アドレス情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Address() As CAddress
        Get
            Return Me.myAddress
        End Get
        Set(ByVal Value As CAddress)
            Me.myAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' DeviceAdminSetting
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceAdminSetting As New CDeviceAdminSetting
    ''' <summary>
    ''' DeviceAdminSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting
        Get
            Return Me.myDeviceAdminSetting
        End Get
        Set(ByVal Value As CDeviceAdminSetting)
            Me.myDeviceAdminSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' DeviceBox
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceBox As New CDeviceBox
    ''' <summary>
    ''' DeviceBox
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeviceBox() As CDeviceBox
        Get
            Return Me.myDeviceBox
        End Get
        Set(ByVal Value As CDeviceBox)
            Me.myDeviceBox = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceData

        ' The new instance's default children are replaced with the results of each child's Copy,
        ' so how deep the copy goes rests on those methods.
        Dim cls As New CDeviceData

        With cls
            .Authentication = Me.Authentication.Copy
            .Address = Me.Address.Copy
            .DeviceAdminSetting = Me.DeviceAdminSetting.Copy()
            .DeviceBox = Me.DeviceBox.Copy()

        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較情報</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean

        ' Each child is compared with its own Equals, and the first mismatch returns False.
        ' objInfo and every child on both sides must be set, since the calls are made on them.
        With objInfo

            If Not (Me.Authentication.Equals(.Authentication)) Then
                Return False
            End If
            If Not (Me.Address.Equals(.Address)) Then
                Return False
            End If
            If Not (Me.DeviceAdminSetting.Equals(.DeviceAdminSetting)) Then
                Return False
            End If
            If Not (Me.DeviceBox.Equals(.DeviceBox)) Then
                Return False
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' 自分の単位をまとめて返すメソッド
    ''' </summary>
    ''' <returns>自分の単位種別</returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyUnitType() As Common.CEnumDefine.UnitType
        Dim types As Common.CEnumDefine.UnitType
        ' Reads the backing field directly, so PermanentSetting and its Panel must be set, or this
        ' lookup throws NullReferenceException.
        Dim strCheck As String = Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit
        Select Case strCheck
            Case "Metric"
                types = Common.CEnumDefine.UnitType.Metric
            Case "Inch"
                types = Common.CEnumDefine.UnitType.Inch
            Case "InchFraction"
                types = Common.CEnumDefine.UnitType.InchFraction
            ' Any other value, such as "" or "Millimeter", yields Metric just as "Metric" does, so
            ' callers cannot tell an unset unit from a metric one.
            Case Else
                '未設定（規定値が取得できない不具合対応）
                types = Common.CEnumDefine.UnitType.Metric
        End Select
        WhatIsMyUnitType = types
    End Function

#End Region

End Class
