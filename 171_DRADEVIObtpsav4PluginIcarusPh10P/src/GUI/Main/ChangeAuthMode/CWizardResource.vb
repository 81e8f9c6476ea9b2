' Turns authentication-mode enum values into localized display text through CResource.GetResource,
' and holds the localized success and failure messages for writing a new mode. It has two parallel
' mappings, one for EAuthModeSimple and one for the wider EAuthModeSimple_MideVan. The write-start
' page uses the MideVan one for both the device's current mode and the chosen mode. Each mapping
' is a fixed Select Case from enum value to resource key, with no lookup table behind it.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Main.ChangeAuthMode

''' <summary>
''' ウィザードのリソースクラス
''' </summary>
''' <remarks></remarks>
Public Class CWizardResource

    ''' <summary>
    ''' Shared field initializers run once, when the class is first used. The message text therefore
    ''' keeps the resource value from that moment for the rest of the process.
    ''' </summary>
    Public Shared SuccessMessage As String = _
      CResource.GetResource("Complete_Write_NewAuthMode")

    Public Shared FailsMessage As String = _
      CResource.GetResource("Failed_Write_NewAuthMode")

    ''' <summary>
    ''' 認証モードの表示名を返す
    ''' </summary>
    ''' <param name="SimpleAuthenticateMode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthModeDisplayExpression(ByVal SimpleAuthenticateMode As CAuthSetting.EAuthModeSimple) As String
        ' Maps a simple mode to its localized name. ErrorMode and unlisted values give an empty
        ' string rather than an error.
        Dim _
            displayModeStr As String
        ' Each mode maps to one fixed key. For example, UserAuth reads
        ' "AuthModeSimple_UserAuth_Device", not a key named after the enum value.
        Select Case SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                displayModeStr = CResource.GetResource("AuthModeSimple_None")
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                displayModeStr = CResource.GetResource("AuthModeSimple_TrackAccount")
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                displayModeStr = CResource.GetResource("AuthModeSimple_TrackPasswordOnly")
            Case CAuthSetting.EAuthModeSimple.UserAuth
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuth_Device")
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuthAndTrack")
            Case CAuthSetting.EAuthModeSimple.MiddleServer
                displayModeStr = CResource.GetResource("AuthModeSimple_MiddleServer")
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                displayModeStr = ""
            Case Else
                displayModeStr = ""
        End Select
        Return displayModeStr
    End Function

    ''' <summary>
    ''' Same mapping for EAuthModeSimple_MideVan. Most values share resource keys with
    ''' GetAuthModeDisplayExpression, so changing one of those texts changes both.
    ''' </summary>
    Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal SimpleAuthenticateMode_MideVan As CAuthSetting.EAuthModeSimple_MideVan) As String
        Dim _
            displayModeStr As String
        ' Besides the modes of the older enum, this adds the server combinations. For example,
        ' TrackAndServer reads "AuthModeSimple_TrackAndServer" and UserAuthAndExtServer reads
        ' "AuthModeSimple_UserAuthAndExtServer".
        Select Case SimpleAuthenticateMode_MideVan
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                displayModeStr = CResource.GetResource("AuthModeSimple_None")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                displayModeStr = CResource.GetResource("AuthModeSimple_TrackAccount")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                displayModeStr = CResource.GetResource("AuthModeSimple_TrackPasswordOnly")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuth_Device")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                ' Unlike the other function, UserAuthAndTrack uses its own _MideVan key here.
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuthAndTrack_MideVan")
            Case CAuthSetting.EAuthModeSimple_MideVan.Server
                displayModeStr = CResource.GetResource("AuthModeSimple_Server")
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                displayModeStr = CResource.GetResource("AuthModeSimple_TrackAndServer")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuthAndServer")
            Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                displayModeStr = CResource.GetResource("AuthModeSimple_MiddleServer")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuthAndExtServer")
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                displayModeStr = CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer")
            Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                displayModeStr = ""
            ' A value added to EAuthModeSimple_MideVan without a case here shows as empty text on
            ' the write-start page.
            Case Else
                displayModeStr = ""
        End Select
        Return displayModeStr
    End Function
End Class

End Namespace
