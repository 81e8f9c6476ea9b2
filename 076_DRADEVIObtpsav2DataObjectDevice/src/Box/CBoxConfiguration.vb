' Groups three CBoxConfigurationSetting objects, one each for relay, user and bulletin-board
' boxes. Each is created with the instance, so none is Nothing on a new object. Copy and Equals
' hand each of the three to the setting's own Copy and Equals.
Imports System.Xml.Serialization

Namespace Box
  ''' <summary>
  ''' Box機能構成情報クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CBoxConfiguration

#Region "ProtectedメンバーVariables"
    ''' <summary>
    ''' Each kind of box gets its own setting object, so changing one does not change the others.
    ''' </summary>
    Private myRelay As New CBoxConfigurationSetting
    Private myUser As New CBoxConfigurationSetting
    Private myBulletinBoard As New CBoxConfigurationSetting
#End Region

#Region "Propertyの定義"
    Public Property Relay() As CBoxConfigurationSetting
      Get
        Return myRelay
      End Get
      Set(ByVal value As CBoxConfigurationSetting)
        myRelay = value
      End Set
    End Property

    Public Property User() As CBoxConfigurationSetting
      Get
        Return myUser
      End Get
      Set(ByVal value As CBoxConfigurationSetting)
        myUser = value
      End Set
    End Property

    Public Property BulletinBoard() As CBoxConfigurationSetting
      Get
        Return myBulletinBoard
      End Get
      Set(ByVal value As CBoxConfigurationSetting)
        myBulletinBoard = value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' 値のコピーを返す
    ''' </summary>
    ''' <returns>クラスのコピー</returns>
    Public Function Copy() As CBoxConfiguration
      Dim retInfo As New CBoxConfiguration
      With retInfo
        ' Each setting is copied through its Copy rather than having its reference shared.
        .Relay = Me.Relay.Copy
        .User = Me.User.Copy
        .BulletinBoard = Me.BulletinBoard.Copy
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
      ' Returns False at the first kind whose setting differs. An objInfo of Nothing, or any of
      ' its three settings being Nothing, raises NullReferenceException.
      With objInfo
        If Not Me.Relay.Equals(.Relay) Then
          Return False
        End If
        If Not Me.User.Equals(.User) Then
          Return False
        End If
        If Not Me.BulletinBoard.Equals(.BulletinBoard) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace
