' Collects a device's authentication data and derives entry limits from it. The data is held in
' six parts: settings, user and track lists, a capability record and two further parts. Copy and
' Equals walk all six parts through each part's own Copy or Equals. The limit methods branch on
' AuthSetting.SimpleAuthenticateMode, and GetUserMaxEntryCount and GetTrackMaxEntryCount split
' AuthCapability.MaxEntry between users and tracks. UpdateAssignedAuthUserCount clamps the user
' share that both of them read in the combined mode, so calling it first changes what they return.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.DataObjLib
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device")> Public Class CAuthentication

#Region " メンバー "

    ''' <summary>
    ''' 認証設定
    ''' </summary>
    Private myAuthSetting As New UserAuth.CAuthSetting()


    ''' <summary>
    ''' ユーザー情報リスト
    ''' </summary>
    Private myUserCollection As New UserAuth.CUserInfoCollection()


    ''' <summary>
    ''' トラック情報
    ''' </summary>
    Private myTrackCollection As New UserAuth.CTrackInfoCollection()

    ''' <summary>
    ''' 認証機能能力情報
    ''' </summary>
    Private myAuthCapability As New UserAuth.CAuthCapability()

    ''' <summary>
    ''' Like the other parts, these two are created with the instance, so a new object has no
    ''' Nothing part, and both are included in Copy and Equals.
    ''' </summary>
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf()
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting()
#End Region

#Region " プロパティ "

    ''' <summary>
    ''' 認証設定情報取得／設定
    ''' </summary>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            Me.myAuthSetting = Value
        End Set
    End Property


    ''' <summary>
    ''' ユーザー情報リスト取得／設定
    ''' </summary>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            Me.myUserCollection = Value
        End Set
    End Property


    ''' <summary>
    ''' トラック情報取得／設定
    ''' </summary>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            Me.myTrackCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' 認証機能能力情報取得／設定
    ''' </summary>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            Me.myAuthCapability = Value
        End Set
    End Property

    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = value
        End Set
    End Property

    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = value
        End Set
    End Property

#End Region

#Region " 一般メソッド "

    ''' <summary>
    ''' インスタンスの複製を作成する
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CAuthentication
        Dim targetObj As New CAuthentication()
        With targetObj

            'メンバー

            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()

            'トラックカウンター
            .TrackCollection = Me.TrackCollection.Copy()

            '機能能力
            .AuthCapability = Me.AuthCapability.Copy()

            'ミドルサーバー
            .MiddleServerInf = Me.MiddleServerInf.Copy

            '任意パターン設定
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy
        End With
        Return targetObj
    End Function

    ''' <summary>
    ''' インスタンスの一致を判定する
    ''' </summary>
    ''' <param name="objInfo">判定対象インスタンス</param>
    ''' <returns>判定結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing; parts are compared in order, and the first mismatch returns
        ' False.
        With objInfo

            'メンバー
            If Me.AuthSetting.Equals(.AuthSetting) = False Then Return False
            If Me.UserCollection.Equals(.UserCollection) = False Then Return False

            'トラックカウンター
            If Me.TrackCollection.Equals(.TrackCollection) = False Then Return False

            '機能能力
            If Me.AuthCapability.Equals(.AuthCapability) = False Then Return False

            'ミドルサーバー
            If Me.MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False

            '任意パターン設定
            If Me.AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False
        End With
        Return True

    End Function

    ''' <summary>
    ''' ユーザー情報テーブルの最大エントリー数を取得する
    ''' </summary>
    ''' <returns>結果</returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Only the two user-auth modes give a non-zero count: UserAuth allows the full capability
        ' MaxEntry, while UserAuthAndTrack allows only the AssignedAuthUser share; both values are
        ' read with Convert.ToInt32, so they must be whole numbers within Int32 range.
        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None '◇認証なし時
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount '◇部門管理時
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly '◇パスワードのみ
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuth '◇ユーザー認証時
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack '◇ユーザー・部門管理
                Return Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' ユーザー情報テーブルの追加可能数を更新する
    ''' </summary>
    ''' <param name="min">最小許容数</param>
    ''' <param name="max">最大許容数</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Outside the combined user and track mode the assigned count is left untouched, since
        ' only that mode reads it in these methods.
        If AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        Else
            ' AssignedAuthUser takes a String below under Option Strict, so it is text;
            ' Convert.ToInt32 turns Nothing into 0 and throws FormatException on non-numeric text.
            Dim userCount As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            ' Clamps the value into min through max and writes it back as decimal text. With min 0
            ' and max 100, "120" becomes "100" and "-3" becomes "0", and an in-range "050" is
            ' rewritten as "50".
            If userCount < min Then
                userCount = min
            ElseIf userCount > max Then
                userCount = max
            End If
            AuthSetting.AuthMode.AssignedAuthUser = userCount.ToString()
        End If
    End Sub

    ''' <summary>
    ''' トラック情報テーブルの最大エントリー数を取得する
    ''' </summary>
    ''' <returns>結果</returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Tracks get the whole MaxEntry in the two track-only modes and none under UserAuth; in
        ' the combined mode they get what the user share leaves, for example 1000 minus 100 gives
        ' 900, so this result plus GetUserMaxEntryCount's equals MaxEntry.
        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None '◇認証なし時
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount '◇部門管理時
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly '◇パスワードのみ
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth '◇ユーザー認証時
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack '◇ユーザー・部門管理
                Dim maxEntry As Integer = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim authUser As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                Return maxEntry - authUser
            ' There is no Case Else, so any other mode value leaves the Select and the function
            ' returns Integer's default of 0, the same result GetUserMaxEntryCount gives in its
            ' Case Else.
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function

#End Region

End Class
