' Collects a device's box data into one XML-serializable object: user, relay and bulletin-board
' box lists plus the box configuration. Copy and Equals both handle these four members in the same
' order through each member's own Copy and Equals. Equals returns False at the first mismatch.
' Members are never Nothing unless a setter assigns it, and neither method checks for that.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box

''' <summary>機器種類ごと情報</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CDeviceBox

#Region "Property"

  ''' <summary>
  ''' Each list starts as a new instance created with the object rather than Nothing, which lets
  ''' Copy and Equals call into it directly.
  ''' </summary>
  Private myUserBoxList As New CUserBoxList
  ''' <summary>ユーザーボックスリスト情報</summary>
  Public Property UserBoxList() As CUserBoxList
    Get
      Return Me.myUserBoxList
    End Get
    Set(ByVal GetValue As CUserBoxList)
      Me.myUserBoxList = GetValue
    End Set
  End Property

  Private myRelayBoxList As New CRelayBoxList
  ''' <summary>リレーユーザーボックスリスト情報</summary>
  Public Property RelayBoxList() As CRelayBoxList
    Get
      Return Me.myRelayBoxList
    End Get
    Set(ByVal GetValue As CRelayBoxList)
      Me.myRelayBoxList = GetValue
    End Set
  End Property

  Private myBulletinBoardBoxList As New CBulletinBoardBoxList
  ''' <summary>掲示板ユーザーボックス情報</summary>
  Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
    Get
      Return Me.myBulletinBoardBoxList
    End Get
    Set(ByVal GetValue As CBulletinBoardBoxList)
      Me.myBulletinBoardBoxList = GetValue
    End Set
  End Property

  Private myBoxConfigurationInfo As New CBoxConfigurationInfo
  ''' <summary>ボックス機能設定情報</summary>
  Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
    Get
      Return Me.myBoxConfigurationInfo
    End Get
    Set(ByVal GetValue As CBoxConfigurationInfo)
      Me.myBoxConfigurationInfo = GetValue
    End Set
  End Property

#End Region

#Region "Function"

  ''' <summary>機能情報の新規作成、情報コピー</summary>
  Public Function Copy() As CDeviceBox
    Dim resultObj As New CDeviceBox

    With resultObj
      .UserBoxList = Me.UserBoxList.Copy
      .RelayBoxList = Me.RelayBoxList.Copy
      .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
      .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
    End With

    Copy = resultObj

  End Function

  ''' <summary>構造体の中身が同じかを判定する</summary>
  Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean

    ' objInfo must not be Nothing. The lists are compared by their own Equals, so whether order
    ' and count matter is decided by those list types.
    With objInfo

      If Not Me.UserBoxList.Equals(.UserBoxList) Then
        Return False
      End If

      If Not Me.RelayBoxList.Equals(.RelayBoxList) Then
        Return False
      End If

      If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then
        Return False
      End If

      If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then
        Return False
      End If

    End With

    Equals = True

  End Function

#End Region

End Class
