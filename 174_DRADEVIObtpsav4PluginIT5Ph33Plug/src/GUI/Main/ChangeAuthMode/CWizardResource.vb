Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting

Namespace GUI.Main.ChangeAuthMode
Public Class CWizardResource

#Region " リソースファイルから読み込み "

    ''' <summary>
    ''' 認証モードの読み替え
    ''' </summary>
    ''' <param name="SimpleAuthenticateMode"></param>
    ''' <returns></returns>
    Public Shared Function GetAuthModeDisplayExpression(ByVal SimpleAuthenticateMode As v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple) As String
        ' NO_SETTING_VALUE and any value not listed both give an empty string, so a blank box
        ' cannot tell the two apart.
        Select Case SimpleAuthenticateMode
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TRACK_ACCOUNT
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TRACK_PASSWD_ONLY
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.USER_AUTH_DEVICE
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.USER_AUTH_TRACK
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

                'IT5追加LDAP追加
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.MIDDLE_SERVER
                ' Same resource key as MIDDLE_SERVER in the _MideVan mapping, so both mode types
                ' show the same text.
                Return Library.CResource.GetResource("AuthModeSimple_MiddleServer", "", "")
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.NO_SETTING_VALUE
                Return ""
            Case Else
                Return ""
        End Select
    End Function


    ''' <summary>
    ''' 認証モードの読み替え
    ''' </summary>
    ''' <param name="SimpleAuthenticateMode_MideVan"></param>
    ''' <returns></returns>
    Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal SimpleAuthenticateMode_MideVan As v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan) As String
        ' Mapping for the _MideVan mode type, which has more modes (server and external server
        ' variants) than EAuthModeSimple.
        Select Case SimpleAuthenticateMode_MideVan
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.NONE
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TRACK_ACCOUNT
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TRACK_PASSWD_ONLY
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.USER_AUTH_DEVICE
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.USER_AUTH_TRACK
                ' Uses its own _MideVan key, unlike the other shared modes here, whose keys match
                ' GetAuthModeDisplayExpression.
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack_MideVan", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.SERVER
                Return Library.CResource.GetResource("AuthModeSimple_Server", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TRACK_SERVER
                Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TRACK_USER_SVR
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.USER_AUTH_SVR
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MIDDLE_SERVER
                Return Library.CResource.GetResource("AuthModeSimple_MiddleServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.USER_AUTH_EXTSVR
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndExtServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.USER_AUTH_TRACK_EXTSVR
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.NO_SETTING_VALUE
                Return ""

            Case Else
                ' Unlisted values give an empty string rather than an error, so a new enum member
                ' shows as blank until a case is added.
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' ウィザード画面に表示する文字列
    ''' </summary>
    ''' <remarks></remarks>

    '成功メッセージ
    Public Shared SuccessMessage As String = Library.CResource.GetResource("Complete_Write_NewAuthMode", "", "")

    '失敗メッセージ
    Public Shared FailsMessage As String = Library.CResource.GetResource("Failed_Write_NewAuthMode", "", "")


#End Region

End Class
End Namespace
