' Holds a device's authentication data as six child objects and serializes under the
' DataObjectV61.Device XML namespace. Copy and Equals walk the six children in the same fixed
' order and hand each step to that child's own Copy or Equals. The entry-count methods read the
' simple auth mode from AuthSetting and split the capacity in AuthCapability.MaxEntry between
' users and tracks. In UserAuthAndTrack mode the user share comes from AuthMode.AssignedAuthUser,
' which UpdateAssignedAuthUserCount clamps to a range the caller supplies.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth

''' <summary>
''' 認証情報を表すクラス
''' </summary>
''' <remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' Each child field starts as a new instance, so Copy, Equals and the count methods can call
    ''' into it on a freshly built object. The setters accept Nothing, and after that those methods
    ''' throw NullReferenceException.
    ''' </summary>
    Private myAuthSetting As New CAuthSetting
    ''' <summary>認証方式情報</summary>
    Public Property AuthSetting() As CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal value As CAuthSetting)
            myAuthSetting = value
        End Set
    End Property

    Private myUserCollection As New CUserInfoCollection
    ''' <summary>ユーザー情報の配列</summary>
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal value As CUserInfoCollection)
            myUserCollection = value
        End Set
    End Property

    Private myTrackCollection As New CTrackInfoCollection
    ''' <summary>Trackの配列</summary>
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal value As CTrackInfoCollection)
            myTrackCollection = value
        End Set
    End Property

    Private myAuthCapability As New CAuthCapability
    ''' <summary>認証情報の制限     </summary>
    Public Property AuthCapability() As CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal value As CAuthCapability)
            myAuthCapability = value
        End Set
    End Property

    Private myMiddleServerInf As New CMiddleServerInf
    ''' <summary>MiddleServer認証</summary>
    Public Property MiddleServerInf() As CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal value As CMiddleServerInf)
            myMiddleServerInf = value
        End Set
    End Property

    Private myAuthCustomPatternSetting As New CAuthCustomPatternSetting
    ''' <summary>UserAuditLogのパターン設定</summary>
    Public Property AuthCustomPatternSetting() As CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal value As CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = value
        End Set
    End Property

    ''' <summary>
    ''' コピーを生成するコンストラクタ
    ''' </summary>
    Public Function Copy() As CAuthentication
        ' Each property of the result receives the object returned by the matching child's Copy,
        ' not the source's own child reference. The copy is only as deep as each child's Copy
        ' makes it.
        Dim ret As New CAuthentication
        With ret
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

        Return ret
    End Function

    ''' <summary>
    ''' 等価比較メソッド
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing, because reading .AuthSetting inside the With block would
        ' throw NullReferenceException. The first child that differs returns False without
        ' checking the rest. The method is declared Overloads rather than Overrides, so it runs
        ' only when the argument is typed as CAuthentication; a call through Object.Equals does
        ' not reach it.
        With objInfo
            If Me.AuthSetting.Equals(.AuthSetting) = False Then
                Return False
            End If
            If Me.UserCollection.Equals(.UserCollection) = False Then
                Return False
            End If
            If Me.TrackCollection.Equals(.TrackCollection) = False Then
                Return False
            End If
            If Me.AuthCapability.Equals(.AuthCapability) = False Then
                Return False
            End If
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then
                Return False
            End If
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' 最大扱える管理者の数を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the two user-auth modes report a user capacity. UserAuth gives all of MaxEntry to
        ' users, and UserAuthAndTrack gives users only the AssignedAuthUser share. Every other
        ' mode, including values outside the enum, returns 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None : Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount : Return 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly : Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuth : Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            ' AssignedAuthUser is a string here. Convert.ToInt32 throws FormatException if it is
            ' not numeric text and returns 0 for Nothing.
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack : Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode : Return 0
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' 既定のユーザー数が範囲外にあれば、範囲内に補正する
    ''' </summary>
    ''' <param name="min"></param>
    ''' <param name="max"></param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' The = operators are evaluated left to right, so this reads as (mode = UserAuthAndTrack)
        ' = False. In any other mode the method returns without touching AssignedAuthUser, which
        ' the count methods read only in that mode.
        If Me.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack = False Then Return
        Dim count As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
        ' The lower bound is tested first, so if min exceeds max the result is min. Example with
        ' min 1 and max 100: 0 becomes 1, 150 becomes 100, and 40 stays 40.
        If count < min Then
            count = min
        ElseIf count > max Then
            count = max
        Else
            '範囲内のため、データの補正無し
        End If
        ' The value is written back even when it was already in range, which normalizes its text
        ' form; for example, "040" is stored as "40".
        Me.AuthSetting.AuthMode.AssignedAuthUser = count.ToString
    End Sub

    ''' <summary>
    ''' 最大扱えるカードデータの数を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>認証方式可変(FR級），表示準拠（FRリファレンス　p.2）</remarks>
    Public Function GetTrackMaxEntryCount() As Integer
        ' This mirrors GetUserMaxEntryCount: the two track modes give all of MaxEntry to tracks,
        ' and UserAuth gives them none.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None : Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount : Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly : Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth : Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                'Track - User 構成でのTrack登録数
                Dim trackMax As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim userMax As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                Return trackMax - userMax
            Case CAuthSetting.EAuthModeSimple.ErrorMode : Return 0
            ' No Return follows here, so the function ends and yields the Integer default of 0,
            ' the same as the other modes without tracks.
            Case Else
        End Select
    End Function

End Class
