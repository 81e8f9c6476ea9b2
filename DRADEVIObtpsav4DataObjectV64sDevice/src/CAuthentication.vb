' Holds a device's user-authentication configuration as six member objects, all created empty in
' the constructor so the properties start non-null. Copy and Equals walk the same six members in
' the same order, handing each step to the member's own Copy or Equals. The two entry-count
' methods read the simple authentication mode from AuthSetting and the MaxEntry capacity from
' AuthCapability. In the combined user-plus-track mode that capacity is split: the
' AssignedAuthUser value goes to users and the rest to track accounts. UpdateAssignedAuthUserCount
' clamps that split value and writes it back into AuthSetting.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth

''' <summary>
''' ユーザー認証設定
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CAuthentication
#Region "Fields"
    ''' <summary>ユーザー認証機能設定</summary>
    Private myAuthSetting As CAuthSetting
    ''' <summary>ユーザー認証リスト</summary>
    Private myUserCollection As CUserInfoCollection
    ''' <summary>ユーザー部門認証アカウントリスト</summary>
    Private myTrackCollection As CTrackInfoCollection
    ''' <summary>ユーザー認証機能追加情報</summary>
    Private myAuthCapability As CAuthCapability
    ''' <summary>ミドルサーバー情報リスト</summary>
    Private myMiddleServerInf As CMiddleServerInf
    ''' <summary>ユーザー認証 Web 情報</summary>
    Private myAuthCustomPatternSetting As CAuthCustomPatternSetting
#End Region

#Region "Property"
    ''' <summary>
    ''' ユーザー認証機能設定
    ''' </summary>
    Public Property AuthSetting() As CAuthSetting
        Get
            Return myAuthSetting
        End Get
        Set(ByVal Value As CAuthSetting)
            myAuthSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー認証リスト
    ''' </summary>
    Public Property UserCollection() As CUserInfoCollection
        Get
            Return myUserCollection
        End Get
        Set(ByVal Value As CUserInfoCollection)
            myUserCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー部門認証アカウントリスト
    ''' </summary>
    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return myTrackCollection
        End Get
        Set(ByVal Value As CTrackInfoCollection)
            myTrackCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー認証機能追加情報
    ''' </summary>
    Public Property AuthCapability() As CAuthCapability
        Get
            Return myAuthCapability
        End Get
        Set(ByVal Value As CAuthCapability)
            myAuthCapability = Value
        End Set
    End Property

    ''' <summary>
    ''' ミドルサーバー情報リスト
    ''' </summary>
    Public Property MiddleServerInf() As CMiddleServerInf
        Get
            Return myMiddleServerInf
        End Get
        Set(ByVal Value As CMiddleServerInf)
            myMiddleServerInf = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザー認証 Web 情報
    ''' </summary>
    Public Property AuthCustomPatternSetting() As CAuthCustomPatternSetting
        Get
            Return myAuthCustomPatternSetting
        End Get
        Set(ByVal Value As CAuthCustomPatternSetting)
            myAuthCustomPatternSetting = Value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every member is created here because Copy, Equals and the count methods dereference the
        ' properties without a null check, so they rely on the properties staying non-null.
        myAuthSetting = New CAuthSetting
        myUserCollection = New CUserInfoCollection
        myTrackCollection = New CTrackInfoCollection
        myAuthCapability = New CAuthCapability
        myMiddleServerInf = New CMiddleServerInf
        myAuthCustomPatternSetting = New CAuthCustomPatternSetting
    End Sub

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピーされたCAuthenticationオブジェクト</returns>
    Function Copy() As CAuthentication
        ' The new instance first gets fresh default members from its constructor, and each one is
        ' then replaced by whatever the matching member's Copy returns.
        Dim objectInfo As New CAuthentication

        With objectInfo
            .AuthSetting = AuthSetting.Copy
            .UserCollection = UserCollection.Copy
            .TrackCollection = TrackCollection.Copy
            .AuthCapability = AuthCapability.Copy
            .MiddleServerInf = MiddleServerInf.Copy
            .AuthCustomPatternSetting = AuthCustomPatternSetting.Copy
        End With

        Return objectInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>True: 同一である false: 同一でない</returns>
    Function Equals(ByVal objInfo As CAuthentication) As Boolean
        ' objInfo must not be Nothing, because its members are read directly. The comparison
        ' follows the same order as Copy and stops at the first member whose Equals returns False.
        With objInfo
            If AuthSetting.Equals(.AuthSetting) = False Then Return False
            If UserCollection.Equals(.UserCollection) = False Then Return False
            If TrackCollection.Equals(.TrackCollection) = False Then Return False
            If AuthCapability.Equals(.AuthCapability) = False Then Return False
            If MiddleServerInf.Equals(.MiddleServerInf) = False Then Return False
            If AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) = False Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' 許可されているのユーザー認証の登録件数を返します
    ''' </summary>
    ''' <returns>ユーザー認証の登録件数</returns>
    Public Function GetUserMaxEntryCount() As Integer
        ' Starts at 0, so a mode value that matches none of the cases below also returns 0 user
        ' entries.
        Dim nRet As Integer = 0
        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                ' なし
                nRet = 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                ' 部門管理（アカウント）
                nRet = 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' 部門管理（PWのみ）
                nRet = 0
            ' Pure user authentication gets the whole MaxEntry capacity, while the no-auth and
            ' track-only modes above give users no entries at all.
            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' ユーザー認証
                nRet = Convert.ToInt32(AuthCapability.MaxEntry)
            ' In the combined mode users get only the AssignedAuthUser share. For example,
            ' MaxEntry 1000 with AssignedAuthUser 300 returns 300 here and 700 from
            ' GetTrackMaxEntryCount, so the two results add up to MaxEntry.
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' ユーザー認証 + 部門管理（アカウント）
                nRet = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            ' ErrorMode is treated like None and allows no user entries.
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                nRet = 0
        End Select
        Return nRet
    End Function

    ''' <summary>
    ''' スクラッチの認証機能設定中「ユーザー認証 + 部門管理（アカウント）」
    ''' の場合にユーザー管理台数を更新する
    ''' </summary>
    ''' <param name="min">部門管理台数(最小値)</param>
    ''' <param name="max">部門管理台数(最大値)</param>
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' Only the combined user-plus-track mode is touched; in every other mode AssignedAuthUser
        ' is left exactly as it is.
        Dim count As Integer

        ' ユーザー認証 + 部門管理（アカウント）の場合
        If AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            ' AssignedAuthUser is converted to an integer for the bounds check and stored back as
            ' a string after clamping.
            count = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)

            ' ユーザー管理台数下限
            If count < min Then
                ' Clamps to the range min to max: with min 1 and max 500, a value of 0 becomes 1
                ' and 800 becomes 500. The lower bound is tested first, so if min exceeds max, a
                ' value below min ends up at min.
                count = min
            ElseIf count > max Then
                ' ユーザー管理台数上限
                count = max
            End If

            ' 更新
            AuthSetting.AuthMode.AssignedAuthUser = count.ToString()
        End If

    End Sub

    ''' <summary>
    ''' 許可されているの部門管理（アカウント）の登録件数を返します
    ''' </summary>
    ''' <returns>部門管理（アカウント）の登録件数</returns>
    Public Function GetTrackMaxEntryCount() As Integer
        ' Starts at 0, so any mode value not listed below yields no track entries.
        Dim nRet As Integer = 0
        Select Case AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                ' なし
                nRet = 0
            ' Both track-only modes, account and password-only, give track accounts the whole
            ' MaxEntry capacity.
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                ' 部門管理（アカウント）
                nRet = Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                ' 部門管理（PWのみ）
                nRet = Convert.ToInt32(AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth
                ' ユーザー認証
                nRet = 0
            ' Track accounts get what users do not: MaxEntry minus AssignedAuthUser. The result is
            ' not floored at zero, so it is negative whenever AssignedAuthUser is above MaxEntry.
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' ユーザー認証 + 部門管理（アカウント）
                Dim nMaxEntry As Integer = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim nAssignedAuthUser As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                nRet = nMaxEntry - nAssignedAuthUser
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                nRet = 0
        End Select
        Return nRet
    End Function
#End Region

End Class
