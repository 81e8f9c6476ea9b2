' Turns authentication-mode enum values into display text for the wizard screens by looking up
' resource keys through CResource.GetResource. There is one mapping for EAuthModeSimple and one
' for the wider EAuthModeSimple_MideVan. The two mappings share most keys, so the same mode reads
' the same in both. ErrorMode and unlisted values come back as an empty string instead of an
' error. Two shared fields also hold the success and failure messages for writing a new mode;
' these are looked up once, when the class is first used.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting

Namespace GUI.Main.ChangeAuthMode
''' <summary>
''' Holds only shared members, so callers use the type name without creating an instance.
''' </summary>
Public Class CWizardResource

#Region " リソースファイルから読み込み "

    ''' <summary>
    ''' 認証モードの読み替え
    ''' </summary>
    ''' <param name="SimpleAuthenticateMode"></param>
    ''' <returns></returns>
    Public Shared Function GetAuthModeDisplayExpression(ByVal SimpleAuthenticateMode As v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple) As String
        ' ErrorMode and any value not listed both give an empty string, so a blank box
        ' cannot tell the two apart.
        Select Case SimpleAuthenticateMode
            ' No mode set maps to the "None" text that the _MideVan mapping also uses.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' The key carries a _Device suffix, which the _MideVan mapping reuses for its
                ' UserAuth value.
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

                'IT5追加LDAP追加
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                ' Same resource key as MiddleServer in the _MideVan mapping, so both mode types
                ' show the same text.
                Return Library.CResource.GetResource("AuthModeSimple_MiddleServer", "", "")
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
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
            ' None, TrackAccount, TrackPasswordOnly and UserAuth use the same keys as
            ' GetAuthModeDisplayExpression, so these modes read the same whichever enum supplies
            ' them.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                ' Uses its own _MideVan key, unlike the other shared modes here, whose keys match
                ' GetAuthModeDisplayExpression.
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack_MideVan", "", "")

            ' From here on the values exist only in the _MideVan enum, and each has its own
            ' resource key named after the value.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                Return Library.CResource.GetResource("AuthModeSimple_Server", "", "")

            ' Track plus server mode; SetDeDeviceData writes it as auth type Server with tracking
            ' turned on.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")

            ' Device and server together; the key order in the name follows the enum value, not
            ' the display.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Return Library.CResource.GetResource("AuthModeSimple_MiddleServer", "", "")

            ' The ExtServer variants are kept apart from the Server variants and map to distinct
            ' keys.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndExtServer", "", "")

            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")

            ' CWizardSetting starts AffterSimpleAuthenticateMode at this value, so an unset new
            ' mode shows as a blank box on the write-start panel.
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return ""

            ' A value added to the enum later without a case here also shows as blank text.
            Case Else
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
