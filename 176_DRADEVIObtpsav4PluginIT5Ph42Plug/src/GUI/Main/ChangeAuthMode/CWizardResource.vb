' Turns authentication mode enum values into localized display text and loads two status messages,
' all through CResource.GetResource with empty second and third arguments. Two parallel functions
' cover two enum sets: the simple set, and the larger MideVan set with server and external-server
' combinations. Both are shared and keep no state, so they can be called without an instance.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.Main.ChangeAuthMode
	Public Class CWizardResource

		''' <summary>
		''' Shared fields are filled once, when the class is first used, so a resource change after
		''' that point is not picked up. They are plain public fields that any code can reassign.
		''' </summary>
		Public Shared SuccessMessage As String = CResource.GetResource("Complete_Write_NewAuthMode", "", "")
		Public Shared FailsMessage As String = CResource.GetResource("Failed_Write_NewAuthMode", "", "")

        ' IT-5PH4.2 Simple Auth増設対応

        Public Shared Function GetAuthModeDisplayExpression(ByVal SimpleAuthenticateMode As CAuthSetting.EAuthModeSimple) As String

            ' Maps a simple mode to its localized display name. ErrorMode and any value outside the
            ' listed members give an empty string rather than an exception.
            Select Case SimpleAuthenticateMode
                ' None, TrackAccount, TrackPasswordOnly and MiddleServer share resource keys with
                ' the MideVan mapping, so editing one of those texts changes both displays.
                Case CAuthSetting.EAuthModeSimple.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")

                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

                Case CAuthSetting.EAuthModeSimple.UserAuth
                    ' UserAuth reads the key with the _Device suffix, here and in the MideVan
                    ' mapping alike.
                    Return CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")

                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    Return CResource.GetResource("AuthModeSimple_MiddleServer", "", "")

                Case CAuthSetting.EAuthModeSimple.ErrorMode
                    Return ""

                Case Else
                    Return ""

            End Select

        End Function
        ''' <summary>
        ''' Same mapping for the MideVan mode set, which adds the server and external-server
        ''' combinations. Shared modes reuse the keys of the simple mapping, except
        ''' UserAuthAndTrack.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal SimpleAuthenticateMode_MideVan As CAuthSetting.EAuthModeSimple_MideVan) As String

            ' Server and its combinations are mapped only here, not in
            ' GetAuthModeDisplayExpression, whose argument is the simple enum.
            Select Case SimpleAuthenticateMode_MideVan
                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth_Device", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack_MideVan", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.Server
                    ' The four Server cases each use a key named after the member; for example,
                    ' TrackAndServer reads AuthModeSimple_TrackAndServer.
                    Return CResource.GetResource("AuthModeSimple_Server", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return CResource.GetResource("AuthModeSimple_MiddleServer", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    ' Like the Server cases, the ExtServer keys are AuthModeSimple_ followed by
                    ' the member name.
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndExtServer", "", "")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")

                ' As in the simple mapping, ErrorMode and unlisted values give an empty string.
                Case CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                    Return ""

                Case Else
                    Return ""

            End Select

        End Function
    End Class
End Namespace
