' Turns authentication-mode enum values into display text by looking up fixed resource keys
' through CResource.GetResource. It also loads the success and failure messages for writing a new
' authentication mode. One function handles EAuthModeSimple and the other handles
' EAuthModeSimple_MideVan. The two share most keys but differ for UserAuthAndTrack. Both return an
' empty string for any value they do not list, so callers get a blank label rather than an
' exception. The two messages are shared fields, so each is fetched once, when the class is first
' initialized, and not again on each use.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace GUI.Main.ChangeAuthMode
''' <summary>
''' Every member is Shared, so callers use the class without creating an instance.
''' </summary>
Public Class CWizardResource

#Region "  Public Methods  "

    ''' <summary>
    ''' 変更する認証機能を表示名称に変換して、返すメソッド（シンプル）
    ''' </summary>
    ''' <param name="SimpleAuthenticateMode">変換したい「変更する認証機能」シンプル</param>
    ''' <returns>変換した「変更する認証機能」</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetAuthModeDisplayExpression( _
        ByVal SimpleAuthenticateMode As CAuthSetting.EAuthModeSimple) As String

        ' Each case passes one fixed key and two empty strings to CResource.GetResource, so the
        ' text shown depends only on the resource entry for that key.
        Select Case SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                '認証機能なし
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                'アカウントトラック（ユーザ単独）
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                'パスワードのみアカウントトラック
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case CAuthSetting.EAuthModeSimple.UserAuth
                'デバイスユーザ認証（ユーザ単独）
                Return CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                'ユーザ認証＋アカウントトラック
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                'サーバ認証＋ミドルサーバ（ユーザ認証）＋コピーミドルサーバ認証 +ユーザトラック
                Return CResource.GetResource("AuthModeSimple_MiddleServer", "", "")
            Case Else
                ' Any value outside the six listed members ends here, so an unhandled mode shows
                ' as a blank label.
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' 変更する認証機能を表示名称に変換して、返すメソッド（シンプル）
    ''' bizhubPressC8000シリーズ用
    ''' </summary>
    ''' <param name="SimpleAuthenticateMode_MideVan">変換したい「変更する認証機能」シンプル bizhubPressC8000シリーズ用</param>
    ''' <returns>変換した「変更する認証機能」</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetAuthModeDisplayExpression_MideVan( _
        ByVal SimpleAuthenticateMode_MideVan As CAuthSetting.EAuthModeSimple_MideVan) As String

        ' None, TrackAccount, TrackPasswordOnly, UserAuth and MiddleServer reuse the same keys as
        ' the function above. UserAuthAndTrack uses the _MideVan key instead, so that mode can
        ' show different text depending on which enum the caller holds.
        Select Case SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                '認証機能なし
                Return CResource.GetResource("AuthModeSimple_None", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                'アカウントトラック（ユーザ単独）
                Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                'パスワードのみアカウントトラック
                Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                'デバイスユーザ認証（ユーザ単独）
                Return CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                'ユーザ認証＋アカウントトラック
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack_MideVan", "", "")
            ' Server and TrackAndServer, like the ExtServer cases below, have no case in the
            ' EAuthModeSimple function, so only this function can label them.
            Case CAuthSetting.EAuthModeSimple_MideVan.Server
                Return CResource.GetResource("AuthModeSimple_Server", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                'サーバ認証+ミドルサーバ（アカウントトラックのみ認証）
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                'サーバ認証+ミドルサーバ（ユーザ認証） 
                Return CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                'サーバ認証＋ミドルサーバ（ユーザ認証）＋コピーミドルサーバ認証 +ユーザトラック
                Return CResource.GetResource("AuthModeSimple_MiddleServer", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                'ユーザ認証ご外部サーバ認証
                Return CResource.GetResource("AuthModeSimple_UserAuthAndExtServer", "", "")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                'ユーザ認証＋アカウントトラック＋外部サーバ認証
                Return CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")
            ' ErrorMode, the starting value of CWizardSetting.AffterSimpleAuthenticateMode, ends up
            ' here and shows as an empty string.
            Case Else
                ' Besides ErrorMode, any other unlisted enum value also yields an empty string
                ' here.
                Return ""
        End Select

    End Function

#End Region

#Region "  Shared Property  "

    ''' <summary>成功メッセージ（新規部数管理台数の登録）</summary>
    Public Shared SuccessMessage As String = CResource.GetResource("Complete_Write_NewAuthMode", "", "")
    ''' <summary>失敗メッセージ（新規部数管理台数の登録）</summary>
    Public Shared FailsMessage As String = CResource.GetResource("Failed_Write_NewAuthMode", "", "")

#End Region

End Class
End Namespace
