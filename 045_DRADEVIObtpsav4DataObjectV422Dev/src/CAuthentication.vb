' Holds a device's authentication data as five member objects and derives user and track entry
' limits from them. Copy and Equals walk the same five members in the same order, delegating to
' each member's own Copy and Equals. The entry-count methods branch on
' AuthSetting.SimpleAuthenticateMode and read AuthCapability.MaxEntry and
' AuthSetting.AuthMode.AssignedAuthUser. UpdateAssignedAuthUserCount clamps that stored
' assignment, so calling it before GetUserMaxEntryCount or GetTrackMaxEntryCount changes what they
' return.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

''' <summary>認証関連リソースの把握</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CAuthentication

#Region "Property"

  ''' <summary>
  ''' Every backing field starts as a new instance, so a default object has no Nothing member. Copy
  ''' and Equals dereference each member without a check, so a setter given Nothing makes them
  ''' throw.
  ''' </summary>
  Private myAuthSetting As New CAuthSetting
  ''' <summary>認証設定情報</summary>
  Public Property AuthSetting() As CAuthSetting
    Get
      Return Me.myAuthSetting
    End Get
    Set(ByVal GetValue As CAuthSetting)
      Me.myAuthSetting = GetValue
    End Set
  End Property

  Private myUserCollection As New CUserInfoCollection
  ''' <summary>ユーザー情報コレクション</summary>
  Public Property UserCollection() As CUserInfoCollection
    Get
      Return Me.myUserCollection
    End Get
    Set(ByVal GetValue As CUserInfoCollection)
      Me.myUserCollection = GetValue
    End Set
  End Property

  Private myTrackCollection As New CTrackInfoCollection
  ''' <summary>トラック情報コレクション</summary>
  Public Property TrackCollection() As CTrackInfoCollection
    Get
      Return Me.myTrackCollection
    End Get
    Set(ByVal GetValue As CTrackInfoCollection)
      Me.myTrackCollection = GetValue
    End Set
  End Property

  Private myAuthCapability As New CAuthCapability
  ''' <summary>認証許容量情報</summary>
  Public Property AuthCapability() As CAuthCapability
    Get
      Return Me.myAuthCapability
    End Get
    Set(ByVal GetValue As CAuthCapability)
      Me.myAuthCapability = GetValue
    End Set
  End Property

  Private myMiddleServerInf As New CMiddleServerInf
  ''' <summary>認証連携情報</summary>
  Public Property MiddleServerInf() As CMiddleServerInf
    Get
      Return Me.myMiddleServerInf
    End Get
    Set(ByVal GetValue As CMiddleServerInf)
      Me.myMiddleServerInf = GetValue
    End Set
  End Property

#End Region

#Region "Function"

  ''' <summary>機能情報の新規作成、情報コピー</summary>
  Public Function Copy() As CAuthentication
    ' Builds a fresh object and replaces each default member with the result of that member's own
    ' Copy.
    Dim resultObj As New CAuthentication

    With resultObj
      .AuthSetting = Me.AuthSetting.Copy
      .UserCollection = Me.UserCollection.Copy
      .TrackCollection = Me.TrackCollection.Copy
      .AuthCapability = Me.AuthCapability.Copy
      .MiddleServerInf = Me.MiddleServerInf.Copy
    End With

    Copy = resultObj

  End Function

  ''' <summary>構造体の中身が同じかを判定する</summary>
  Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean

    ' objInfo must not be Nothing, since the first member access through it would throw. Members
    ' are compared in declaration order, and the first mismatch returns False without checking the
    ' rest.
    With objInfo

      If Not Me.AuthSetting.Equals(.AuthSetting) Then
        Return False
      End If

      If Not Me.UserCollection.Equals(.UserCollection) Then
        Return False
      End If

      If Not Me.TrackCollection.Equals(.TrackCollection) Then
        Return False
      End If

      If Not Me.AuthCapability.Equals(.AuthCapability) Then
        Return False
      End If

      If Not Me.MiddleServerInf.Equals(.MiddleServerInf) Then
        Return False
      End If

    End With

    Equals = True

  End Function

  ''' <summary>ユーザー最大登録数</summary>
  Public Function GetUserMaxEntryCount() As Integer

    ' Only user-auth modes report user slots. In UserAuth the whole MaxEntry goes to users. In
    ' UserAuthAndTrack users get only the assigned share: MaxEntry 1000 with AssignedAuthUser
    ' "200" returns 200, and GetTrackMaxEntryCount returns the other 800.
    Dim authMode As CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode

    Select Case authMode
      Case CAuthSetting.EAuthModeSimple.None
        Return 0
      Case CAuthSetting.EAuthModeSimple.TrackAccount
        Return 0
      Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
        Return 0
      Case CAuthSetting.EAuthModeSimple.UserAuth
        ''MaxEntry値を返す
        Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
      Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
        ''Track+ユーザ認証モードが選択されていた場合
        Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
      Case CAuthSetting.EAuthModeSimple.ErrorMode
        Return 0
      Case Else
        Return 0
    End Select

  End Function

  ''' <summary>ユーザー割当数</summary>
  Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
    ' Has effect only in UserAuthAndTrack mode; in every other mode AssignedAuthUser is left
    ' untouched.
    Dim authMode As CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode
    If authMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
      ''Track+ユーザ認証モードが選択されていた場合
      Dim limitValue As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
      ' Min/Max補正
      If (limitValue < min) Then
        limitValue = min
      ElseIf (limitValue > max) Then
        limitValue = max
      End If
      ' Written back as text because the setting holds the count as a string.
      ' GetTrackMaxEntryCount subtracts this stored value, so the clamp also changes the track
      ' share.
      Me.AuthSetting.AuthMode.AssignedAuthUser = limitValue.ToString()
    End If
  End Sub

  ''' <summary>トラック最大登録数</summary>
  Public Function GetTrackMaxEntryCount() As Integer

    ' Track modes get all of MaxEntry, UserAuthAndTrack gets what remains after the user share
    ' (1000 - 200 = 800), and user-only or error modes get 0. There is no Case Else: a mode not
    ' listed leaves the Select and the function returns Integer's default, 0.
    Dim authMode As CAuthSetting.EAuthModeSimple = Me.AuthSetting.SimpleAuthenticateMode

    Select Case authMode
      Case CAuthSetting.EAuthModeSimple.None
        Return 0
      Case CAuthSetting.EAuthModeSimple.TrackAccount
        Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
      Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
        Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
      Case CAuthSetting.EAuthModeSimple.UserAuth
        Return 0
      Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
        ''Track+ユーザ認証モードが選択されていた場合
        Dim maxEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
        Dim assignedAuthUser As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' No lower bound is applied here, so an AssignedAuthUser above MaxEntry yields a negative
        ' count.
        Return maxEntry - assignedAuthUser
      Case CAuthSetting.EAuthModeSimple.ErrorMode
        Return 0
    End Select
  End Function
#End Region

End Class
