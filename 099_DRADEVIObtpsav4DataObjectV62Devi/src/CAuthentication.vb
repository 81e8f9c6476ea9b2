' Holds a device's user-authentication data for XML serialization: the authentication setting, the
' user and account-track collections, the device's authentication capability, relay server
' information and login pattern settings. Copy and Equals walk all six members in one order,
' handing each member to its own Copy or Equals. The remaining methods derive entry limits from
' the simple authentication mode. In UserAuthAndTrack mode the capability's MaxEntry is split two
' ways: users get the AssignedAuthUser share and account tracks get the remainder.
' UpdateAssignedAuthUserCount clamps that share, and running it before the limits are read keeps
' the track remainder in range.
Imports System.Xml.Serialization
<XmlType(Namespace:="DataObjectV62.Device")> _
Public Class CAuthentication
    ''' <summary>
    ''' 認証設定
    ''' </summary>
    Private myAuthSetting As New UserAuth.CAuthSetting
    ''' <summary>
    ''' 認証設定プロパティ
    ''' </summary>
    ''' <value>認証設定情報</value>
    ''' <returns>認証設定情報を返す</returns>
    Public Property AuthSetting() As UserAuth.CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As UserAuth.CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' ユーザ情報コレクション
    ''' </summary>
    Private myUserCollection As New UserAuth.CUserInfoCollection
    ''' <summary>
    ''' ユーザ情報コレクションプロパティ
    ''' </summary>
    ''' <value>ユーザ情報コレクション</value>
    ''' <returns>ユーザ情報コレクションを返す</returns>
    Public Property UserCollection() As UserAuth.CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As UserAuth.CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property
    ''' <summary>
    '''アカウントトラック情報リストを保持
    ''' </summary>
    Private myTrackCollection As New UserAuth.CTrackInfoCollection
    ''' <summary>
    ''' アカウントトラック情報リストのプロパティ
    ''' </summary>
    ''' <value>アカウントトラック情報リストを収める</value>
    ''' <returns>アカウントトラック情報リストを返す</returns>
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As UserAuth.CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' 認証デバイスの機能情報
    ''' </summary>
    Private myAuthCapability As New UserAuth.CAuthCapability
    ''' <summary>
    ''' 認証デバイスの機能情報プロパティ
    ''' </summary>
    ''' <value>認証デバイスの機能情報を収める</value>
    ''' <returns>認証デバイスの機能情報を返す</returns>
    Public Property AuthCapability() As UserAuth.CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As UserAuth.CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    ''' <summary>
    ''' 中継データサーバ情報
    ''' </summary>
    Private myMiddleServerInf As New UserAuth.CMiddleServerInf
    ''' <summary>
    ''' 中継データサーバ情報
    ''' </summary>
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As UserAuth.CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>
    ''' ログイン用認証情報設定
    ''' </summary>
    Private myAuthCustomPatternSetting As New UserAuth.CAuthCustomPatternSetting
    ''' <summary>
    ''' ログイン用認証情報設定のプロパティ
    ''' </summary>
    Public Property AuthCustomPatternSetting As UserAuth.CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal value As UserAuth.CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = value
        End Set
    End Property

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーされたCAuthenticationオブジェクト</returns>
    Public Function Copy() As CAuthentication
        '新しいインスタンスを作成する
        Dim myAuth As New CAuthentication()

        With myAuth
            ' Each member is replaced by its own Copy result, and the defaults created by New
            ' CAuthentication are discarded. Members must be non-null here. A member omitted from
            ' this block would come back as a fresh default.
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

        Return myAuth
    End Function

    ''' <summary>
    ''' 全てのパラメーター情報が一致するか確認する
    ''' </summary>
    ''' <param name="objInfo">管理情報</param>
    ''' <returns>True：一致　False：不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            ' objInfo must not be Nothing. Checks follow the same member order as Copy and stop at
            ' the first member that differs.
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
    ''' ユーザーの現在の認証モードで設定可能な最大登録数を取得する
    ''' </summary>
    ''' <returns>現在の認証モードで設定可能な最大登録数</returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' User entries are allowed only in the two modes with personal authentication. UserAuth
        ' gets the whole MaxEntry capability and UserAuthAndTrack only the AssignedAuthUser share.
        ' No-auth, track-only and error modes give 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' The value goes through Convert.ToInt32, so content that cannot be converted
                ' raises an exception instead of giving 0.
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Example: with MaxEntry 1000 and AssignedAuthUser 300, this returns 300 users,
                ' while GetTrackMaxEntryCount gives the other 700 to tracks.
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select

        ' Reached only for a mode value that matches none of the cases above.
        Return 0
    End Function

    ''' <summary>
    ''' 個人認証数の値を認証モードで設定可能な範囲に補正する
    ''' </summary>
    ''' <param name="min">設定可能な最小登録数</param>
    ''' <param name="max">設定可能な最大登録数</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)
        ' Only UserAuthAndTrack uses an assigned user count, so in every other mode the setting is
        ' left untouched.
        If AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        End If

        Dim assignCount As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
        ' The lower bound is tested first, and the upper bound only when that test passes, so min
        ' must not exceed max: with min 10 and max 5, a count of 7 becomes 10. Example with min 1
        ' and max 500: 800 becomes 500, 0 becomes 1 and 250 stays.
        If assignCount < min Then
            assignCount = min
        Else
            If assignCount > max Then
                assignCount = max
            End If
        End If
        ' The count is written back as text even when it was already in range.
        AuthSetting.AuthMode.AssignedAuthUser = assignCount.ToString()
    End Sub

    ''' <summary>
    ''' アカウントトラック情報の設定可能な最大登録数を取得する
    ''' </summary>
    ''' <returns>現在の認証モード、及び個人認証数で設定可能な最大登録数</returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' TrackAccount and TrackPasswordOnly both get the full MaxEntry, and UserAuthAndTrack gets
        ' what the users leave. A mode value matching no case falls off the end of the function
        ' and returns the Integer default of 0.
        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim capbility As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim assignCount As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                ' The remainder after the users' share: MaxEntry 1000 with 300 assigned leaves
                ' 700. The result turns negative if AssignedAuthUser exceeds MaxEntry, which
                ' calling UpdateAssignedAuthUserCount with max set to MaxEntry prevents.
                Return capbility - assignCount
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
        End Select
    End Function
End Class
