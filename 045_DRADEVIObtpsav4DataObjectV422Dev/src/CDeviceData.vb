' Top-level device object that aggregates authentication, address, admin-setting and box data,
' each held as a member created with the object. Copy and Equals descend through these four
' members in turn, each delegating to the nested type's Copy or Equals, so one call copies or
' compares the whole tree below. WhatIsMyUnitType reads the panel unit text from the admin
' settings and maps it to the unit enumeration, defaulting to Metric.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

''' <summary>機器概要情報クラス</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CDeviceData

  Private myAuthentication As New CAuthentication
  ''' <summary>認証関連情報</summary>
  Public Property Authentication() As CAuthentication
    Get
      Return Me.myAuthentication
    End Get
    Set(ByVal value As CAuthentication)
      Me.myAuthentication = value
    End Set
  End Property

  Private myAddress As New CAddress
  ''' <summary>アドレス関連情報</summary>
  Public Property Address() As CAddress
    Get
      Return Me.myAddress
    End Get
    Set(ByVal value As CAddress)
      Me.myAddress = value
    End Set
  End Property

  Private myDeviceAdminSetting As New CDeviceAdminSetting
  ''' <summary>機器のセキュリティ以外の情報(Admin関連)</summary>
  Public Property DeviceAdminSetting() As CDeviceAdminSetting
    Get
      Return Me.myDeviceAdminSetting
    End Get
    Set(ByVal value As CDeviceAdminSetting)
      Me.myDeviceAdminSetting = value
    End Set
  End Property

  Private myDeviceBox As New CDeviceBox
  ''' <summary>ボックスに関する情報</summary>
  Public Property DeviceBox() As CDeviceBox
    Get
      Return Me.myDeviceBox
    End Get
    Set(ByVal value As CDeviceBox)
      Me.myDeviceBox = value
    End Set
  End Property

  ''' <summary>デフォルト インスタンスを生成</summary>
  Public Sub New()
  End Sub

  ''' <summary> 自分の情報をコピーします。</summary>
  ''' <returns>CDeviceData</returns>
  Public Function Copy() As CDeviceData
    ' Each member is replaced by its own Copy result, so how deep the copy goes is decided by
    ' those member Copy methods.
    Dim resultObj As New CDeviceData

    With resultObj
      .Authentication = Me.Authentication.Copy
      .Address = Me.Address.Copy
      .DeviceAdminSetting = Me.DeviceAdminSetting.Copy
      .DeviceBox = Me.DeviceBox.Copy
    End With

    Return resultObj
  End Function

  ''' <summary> 内容の一致判定</summary>
  ''' <param name="objInfo">検証対象</param>
  ''' <returns>Boolean</returns>
  Public Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
    ' objInfo must not be Nothing. The order of checks only affects how soon a mismatch is found;
    ' the result is True only when all four members match.
    With objInfo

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

  ''' <summary>インスタンスを保持している機種の国別情報の返却</summary>
  ''' <returns>UnitType</returns>
  Public Function WhatIsMyUnitType() As CEnumDefine.UnitType
    ' Reads the backing field directly, so it follows whatever DeviceAdminSetting currently holds.
    ' Matching is exact and, under the default binary comparison, case-sensitive: "Inch" gives
    ' Inch. But "inch", an empty string or Nothing fall to Case Else and give Metric, the same as
    ' "Metric".
    Dim strUnitType As String = Me.myDeviceAdminSetting.PermanentSetting.Panel.Unit

    Select Case strUnitType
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
