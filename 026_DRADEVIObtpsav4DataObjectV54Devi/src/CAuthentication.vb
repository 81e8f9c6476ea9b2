' Groups one device's authentication data into six parts: the authentication settings, the user
' list, the track list, the capability limits, the middle server information and the custom
' pattern settings. The constructor creates every part, so a new instance never holds Nothing.
' Copy and Equals handle the object as a tree and hand each part to that part's own Copy or
' Equals. The two entry-count methods split the single MaxEntry capacity between users and tracks
' according to SimpleAuthenticateMode. UpdateAssignedAuthUserCount keeps the user share,
' AssignedAuthUser, inside bounds that the caller chooses.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports System.Xml.Serialization

''' <summary>認証情報　認証情報クラス</summary>
''' <remarks>認証情報クラス</remarks>
<Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device")> _
Public Class CAuthentication

    ''' <summary>認証設定</summary>
    ''' <remarks>認証設定</remarks>
    Private myAuthSetting As CAuthSetting

    ''' <summary>ユーザー情報一覧</summary>
    ''' <remarks>ユーザー情報一覧</remarks>
    Private myUserCollection As CUserInfoCollection

    ''' <summary>トラック情報一覧</summary>
    ''' <remarks>トラック情報一覧</remarks>
    Private myTrackCollection As CTrackInfoCollection

    ''' <summary>認証機能情報クラス</summary>
    ''' <remarks>認証機能情報クラス</remarks>
    Private myAuthCapability As CAuthCapability

    ''' <summary>ミドルサーバー情報</summary>
    ''' <remarks>ミドルサーバー情報</remarks>
    Private myMiddleServerInf As CMiddleServerInf

    ''' <summary>認証カスタムパターン設定</summary>
    ''' <remarks>認証カスタムパターン設定</remarks>
    Private myAuthCustomPatternSetting As CAuthCustomPatternSetting

    ''' <summary>認証設定</summary>
    ''' <remarks>認証設定</remarks>
    Public Property AuthSetting() As CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    ''' <summary>ユーザー情報一覧</summary>
    ''' <remarks>ユーザー情報一覧</remarks>
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    ''' <summary>トラック情報一覧</summary>
    ''' <remarks>トラック情報一覧</remarks>
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    ''' <summary>認証機能情報クラス</summary>
    ''' <remarks>認証機能情報クラス</remarks>
    Public Property AuthCapability() As CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    ''' <summary>ミドルサーバー情報</summary>
    ''' <remarks>ミドルサーバー情報</remarks>
    Public Property MiddleServerInf() As CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>認証カスタムパターン設定</summary>
    ''' <remarks>認証カスタムパターン設定</remarks>
    Public Property AuthCustomPatternSetting() As CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property

    ''' <summary>デフォルトコンストラクタ</summary>
    Public Sub New()

        ' Every part is created here because Copy, Equals and the count methods call members on
        ' these fields with no Nothing check.
        myAuthSetting = New CAuthSetting
        myUserCollection = New CUserInfoCollection
        myTrackCollection = New CTrackInfoCollection
        myAuthCapability = New CAuthCapability
        myMiddleServerInf = New CMiddleServerInf
        myAuthCustomPatternSetting = New CAuthCustomPatternSetting

    End Sub

    ''' <summary>オブジェクトの複製</summary>
    ''' <returns>複製したオブジェクト</returns>
    '''<remarks>オブジェクトの複製</remarks>
    Public Function Copy() As CAuthentication
        ' The new instance first builds default parts, and the With block then replaces each one
        ' with a copy of this object's part.
        Dim copyInfo As CAuthentication
        copyInfo = New CAuthentication
        With copyInfo
            ' Each part copies itself, so the result holds no part object of the source; a part
            ' set to Nothing makes this throw NullReferenceException.
            .AuthSetting = AuthSetting.Copy()
            .UserCollection = UserCollection.Copy()
            .TrackCollection = TrackCollection.Copy()
            .AuthCapability = AuthCapability.Copy()
            .MiddleServerInf = MiddleServerInf.Copy()
            .AuthCustomPatternSetting = AuthCustomPatternSetting.Copy()
        End With

        Return copyInfo
    End Function

    ''' <summary>オブジェクトの比較</summary>
    ''' <returns>True:等しい</returns> 
    '''<remarks>オブジェクトの比較</remarks>
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' Passing Nothing throws at the first member access. The parts are checked in a fixed
        ' order and the check stops at the first mismatch.
        With objInfo
            If Not AuthSetting.Equals(.AuthSetting) Then Return False
            If Not UserCollection.Equals(.UserCollection) Then Return False
            If Not TrackCollection.Equals(.TrackCollection) Then Return False
            If Not AuthCapability.Equals(.AuthCapability) Then Return False
            If Not MiddleServerInf.Equals(.MiddleServerInf) Then Return False
            If Not AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' ユーザーの最大登録数を取得します。
    ''' </summary>
    ''' <returns>ユーザーID、パスワードの最大登録数</returns>
    ''' <remarks>            
    ''' 以下の場合は 0 を返します。
    '''   <list type="bullet">
    '''     <item>
    '''       認証方式(Simple認証)が設定されていない場合
    '''     </item>
    '''     <item>
    '''       認証方式(Simple認証)にトラックのみの設定がある場合
    '''     </item>
    '''     <item>
    '''       認証方式(Simple認証)にエラーが設定されている場合
    '''     </item>
    '''   </list>
    ''' </remarks>
    Public Function GetUserMaxEntryCount() As Integer
        Dim ret As Integer

        ' A mode with no Case here leaves ret at its default of 0.
        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None, CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly, CAuthSetting.EAuthModeSimple.ErrorMode
                ret = 0
            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' With only user authentication, the whole capacity goes to users.
                ret = Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode the users get just their assigned share, stored as text;
                ' for example, AssignedAuthUser "300" returns 300.
                ret = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
        End Select

        Return ret

    End Function

    ''' <summary>
    ''' ユーザー認証割当数を最小値と最大値の範囲内に補正します。
    ''' </summary>
    ''' <param name="min">最小値</param>
    ''' <param name="max">最大値</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' Only the combined mode keeps a separate user share, so in every other mode nothing
        ' changes.
        If AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then

            ' Text that is not a whole number makes Convert.ToInt32 throw here.
            Dim assignedAuthUser As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)

            ' The lower bound is checked first, so if min is greater than max, a value below min
            ' ends up at min. For example, with min 0 and max 500, the value 800 becomes 500.
            If assignedAuthUser < min Then
                assignedAuthUser = min
            ElseIf assignedAuthUser > max Then
                assignedAuthUser = max
            End If

            ' The value is written back as text because AssignedAuthUser is stored as text.
            AuthSetting.AuthMode.AssignedAuthUser = assignedAuthUser.ToString
        End If

    End Sub

    ''' <summary>
    ''' User認証したMFPロック中に追加できるトラックID登録数を取得する
    ''' </summary>
    ''' <returns>トラックID、パスワードの最大登録数</returns>
    ''' <remarks>
    ''' <para>
    ''' 以下の場合は 0 を返します。
    '''   <list type="bullet">
    '''     <item>
    '''       認証方式(Simple認証)が設定されていない場合
    '''     </item>
    '''     <item>
    '''       認証方式(Simple認証)にユーザー認証のみの設定がある場合
    '''     </item>
    '''     <item>
    '''       認証方式(Simple認証)にエラーが設定されている場合
    '''     </item>
    '''   </list>
    ''' </para>
    ''' </remarks>
    Public Function GetTrackMaxEntryCount() As Integer
        Dim ret As Integer

        Select Case AuthSetting.SimpleAuthenticateMode
            ' These modes keep no track entries.
            Case CAuthSetting.EAuthModeSimple.None, CAuthSetting.EAuthModeSimple.UserAuth, CAuthSetting.EAuthModeSimple.ErrorMode
                ret = 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' Track-only modes get the whole capacity.
                ret = Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Dim maxCount As Integer = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim assignedAuthUser As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                ' Tracks get what the users leave. For example, MaxEntry 1000 minus
                ' AssignedAuthUser 300 gives 700. Nothing stops the result from going below 0;
                ' calling UpdateAssignedAuthUserCount first with max set to MaxEntry keeps it at 0
                ' or above.
                ret = maxCount - assignedAuthUser
        End Select

        Return ret

    End Function

End Class
