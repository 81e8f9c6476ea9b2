' Supplies the localized text that the authentication-mode change flow shows: two shared messages
' for the outcome of writing a new mode, and two functions that turn a mode value into its label.
' Each label is fetched by passing a fixed resource key, plus two empty strings, to
' CResource.GetResource, so the wording lives in the resource store rather than here. The two
' functions differ only in which enum they accept and how many modes they cover.
Imports System
Imports System.Windows.forms
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting

Namespace GUI.Main.ChangeAuthMode

    ''' <summary>
    ''' Every member is Shared, so callers reach them through the class name and no instance state
    ''' is involved.
    ''' </summary>
    Public Class CWizardResource
        ''' <summary>
        ''' These messages are read once, when the shared fields are first initialized, and are not
        ''' reloaded afterward; because they are public writable fields, any caller can also replace
        ''' them.
        ''' </summary>
        Public Shared SuccessMessage As String = CResource.GetResource("Complete_Write_NewAuthMode", "", "")
        Public Shared FailsMessage As String = CResource.GetResource("Failed_Write_NewAuthMode", "", "")
        ''' <summary>
        ''' Maps a simple mode to its localized label. ErrorMode and any value outside the listed
        ''' cases both return an empty string, so callers cannot tell them apart by the result.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression(ByVal SimpleAuthenticateMode As EAuthModeSimple) As String
            ' Each case returns at once, so the first matching case decides the label and no later
            ' case is evaluated.
            Select Case (SimpleAuthenticateMode)
                Case EAuthModeSimple.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case EAuthModeSimple.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case EAuthModeSimple.UserAuth
                    ' Most keys are "AuthModeSimple_" followed by the enum member name, so
                    ' TrackAccount gives "AuthModeSimple_TrackAccount". UserAuth breaks that
                    ' pattern with a _Device suffix, and the MideVan mapping uses the same key for
                    ' it.
                    Return CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")
                Case EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                Case EAuthModeSimple.MiddleServer
                    Return CResource.GetResource("AuthModeSimple_MiddleServer", "", "")
                Case EAuthModeSimple.ErrorMode
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' MideVan counterpart that also covers the server and external-server modes. Most of its
        ''' labels share resource keys with the simple mapping above.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal SimpleAuthenticateMode_MideVan As EAuthModeSimple_MideVan) As String
            Select Case (SimpleAuthenticateMode_MideVan)
                Case EAuthModeSimple_MideVan.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case EAuthModeSimple_MideVan.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case EAuthModeSimple_MideVan.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")
                Case EAuthModeSimple_MideVan.UserAuthAndTrack
                    ' Uses its own _MideVan key, so this mode's label can differ from the label for
                    ' the same mode in the simple mapping.
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack_MideVan", "", "")
                ' Apart from MiddleServer, the cases from here through
                ' UserAuthAndTrackAndExtServer have no counterpart in the simple mapping, so their
                ' keys are used only by this function.
                Case EAuthModeSimple_MideVan.Server
                    Return CResource.GetResource("AuthModeSimple_Server", "", "")
                Case EAuthModeSimple_MideVan.TrackAndServer
                    Return CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")
                Case EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")
                Case EAuthModeSimple_MideVan.UserAuthAndServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")
                Case EAuthModeSimple_MideVan.MiddleServer
                    Return CResource.GetResource("AuthModeSimple_MiddleServer", "", "")
                Case EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndExtServer", "", "")
                Case EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")
                ' An empty label here means either ErrorMode or a value that this Select does not
                ' list, so a caller that must tell the two apart has to check the enum value
                ' itself.
                Case EAuthModeSimple_MideVan.ErrorMode
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function
    End Class

End Namespace
