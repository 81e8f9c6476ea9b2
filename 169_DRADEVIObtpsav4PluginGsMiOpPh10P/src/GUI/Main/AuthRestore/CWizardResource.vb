' Shared, stateless helpers that turn device authentication and admin-setting values into display
' text. Each helper maps a mode, flag or string code to a resource key and fetches its text with
' CResource.GetResource, always passing two empty strings as the other arguments. The Select Case
' mappers return an empty string when the input matches none of their known codes, so the caller
' gets blank text rather than an exception. The two IsSupport functions instead return a Boolean:
' they walk the admin setting's support flags and network fax type, and turn any exception on that
' path into False. No function calls another here or depends on call order.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility


Namespace GUI.Main.AuthRestore

    Public Class CWizardResource

        ''' <summary>
        ''' Data in AuthSetting
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthModeDisplayExpression(objAuthSetting As DataObjectV345.Device.UserAuth.CAuthSetting) As String
            ' Each listed simple mode maps to a resource key named after it. objAuthSetting has no
            ' Nothing guard, so a Nothing argument fails on this property read.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' ErrorMode and any enum value not listed both yield an empty string, so an error
                ' state shows as blank text rather than as a label.
                Case DataObjectV345.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function
		''' <summary>
		''' Get usercounter
		''' </summary>
		''' <param name="objAuthentication"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetUSerCounter(objAuthentication As CAuthentication) As String
			'---Add BugID 25674
			Dim TrackMaxcount As Integer
			' The track maximum is read into a local first, so CTrack.GetMaxCount runs before
			' CUser.GetMaxCount even though its value appears second in the text.
			TrackMaxcount = CTrack.GetMaxCount(objAuthentication)
			' The user maximum comes first, then " / ", then the track maximum; a user maximum of
			' 5 and a track maximum of 100 give "5 / 100".
			Return CUser.GetMaxCount(objAuthentication).ToString & " / " & TrackMaxcount.ToString
		End Function
        ''' <summary>
        ''' Get LimitAction
        ''' </summary>
        ''' <param name="strLimitAction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLimitAction(strLimitAction As String) As String
            ' Only the exact codes "Passing" and "NoPassing" map to text; any other string,
            ' including Nothing, falls to Case Else and returns an empty string.
            Select Case strLimitAction
                Case "Passing"
                    Return CResource.GetResource("LimitAction_Passing", "", "")

                Case "NoPassing"
                    Return CResource.GetResource("LimitAction_NoPassing", "", "")
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Get WithUserAuthentication
        ''' </summary>
        ''' <param name="blnWithUserAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetWithUserAuthentication(blnWithUserAuthentication As Boolean) As String
            If blnWithUserAuthentication Then
                Return CResource.GetResource("ConnectEnabled", "", "")
            Else
                Return CResource.GetResource("ConnectDisabled", "", "")
            End If
        End Function
        ''' <summary>
        ''' Get LogoutDisplaySetting
        ''' </summary>
        ''' <param name="blnLogoutDisplaySetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLogoutDisplaySetting(blnLogoutDisplaySetting As Boolean) As String
            If blnLogoutDisplaySetting Then
                Return CResource.GetResource("Anonymous_YES", "", "")
            Else
                Return CResource.GetResource("Anonymous_NO", "", "")
            End If
        End Function
        ''' <summary>
        ''' Returns one of two fixed labels; GetPublicBoxLimit reuses the same "Enabled" and
        ''' "Disabled" keys.
        ''' </summary>
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            If blnState Then
                Return CResource.GetResource("Enabled", "", "")
            Else
                Return CResource.GetResource("Disabled", "", "")
            End If
        End Function

        Public Shared Function IsInstaled(ByVal strState As String) As String
            ' Both sides are upper-cased against Boolean.TrueString, so "true", "True" and "TRUE"
            ' all count as installed, while any other text, such as "1" or "", counts as not
            ' installed; strState must not be Nothing, because ToUpper is called on it.
            If (strState.ToUpper.Equals(Boolean.TrueString.ToUpper)) Then
                Return CResource.GetResource("Message_DeviceOption_Installed", "", "")
            Else
                Return CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
            End If
        End Function
        ''' <summary>
        ''' The Boolean overload gives the same two resource texts as the string overload, without
        ''' any parsing.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            If blnState Then
                Return CResource.GetResource("Message_DeviceOption_Installed", "", "")
            Else
                Return CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
            End If
        End Function

        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
            ' Only "Device" and "Server" are recognised; any other code gives an empty string.
            Select Case strAuthType
                Case "Device"
                    Return CResource.GetResource("AuthType_Device", "", "")
                Case "Server"
                    Return CResource.GetResource("AuthType_Server", "", "")
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Kiem tra device co support Sip va Fax hay khong
        ''' </summary>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean
            ' Any exception while walking the nested settings, such as a Nothing DeviceDetailInfo
            ' or NetworkFaxSetting, is caught and reported as False, so an unsupported device and
            ' incomplete data look the same to the caller.
            Try
                With objDeviceAdminSetting
                    ' All three checks must pass: fax support, SIP adapter support, and a network
                    ' fax type of exactly "SipFax". Failing any one of them returns False.
                    If (.DeviceDetailInfo.SupportFunction.IsSupportFax = True) Then
                        If (.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True) Then
                            If (.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax") Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If

                    Else
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean

            Try
                With objDeviceAdminSetting
                    If (.DeviceDetailInfo.SupportFunction.IsSupportFax = True) Then

                        ' Unlike IsSupportSipFax, the SIP adapter flag is not checked here; fax
                        ' support plus a type of exactly "IPAddressFax" is enough to return True.
                        If (.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax") Then
                            Return True
                        Else
                            Return False
                        End If

                    Else
                        Return False
                    End If
                End With
            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' <summary>
        ''' GetAuthMethod
        ''' </summary>
        ''' <param name="strDeviceAuthMethod"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthMethod(strDeviceAuthMethod As String) As String
            ' Recognises "None", "BiometricAuth" and "CardAuth". GetAuthMethod_Type below switches
            ' on the same method codes to pick a detail label.
            Select Case strDeviceAuthMethod
                Case "None"
                    Return CResource.GetResource("DeviceAuthMethod_None", "", "")

                Case "BiometricAuth"
                    Return CResource.GetResource("DeviceAuthMethod_BiometricAuth", "", "")


                Case "CardAuth"
                    Return CResource.GetResource("DeviceAuthMethod_CardAuth", "", "")

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Get Public Box limit
        ''' </summary>
        ''' <param name="isLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicBoxLimit(isLimitOn As Boolean, strLimit As String) As String
            ' The limit string is appended after a colon with no space and without validation:
            ' strLimit "50" gives the Enabled text followed by ":50". When isLimitOn is False,
            ' strLimit is ignored.
            If isLimitOn Then
                Return CResource.GetResource("Enabled", "", "") & ":" & strLimit
            Else
                Return CResource.GetResource("Disabled", "", "")
            End If

        End Function

        Public Shared Function GetAuthMethod_Type(AuthDeviceSetting As CAuthDeviceSetting) As String
            With AuthDeviceSetting
                ' Only the sub-setting for the active method is read: BiometricAuthSetting for
                ' biometric, CardAuthSetting for card. The other one is never touched, and there
                ' is no exception handling if the one read is Nothing.
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        If (.BiometricAuthSetting.BioActionSetting = "OneOnMulti") Then
                            Return CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", "", "")
                        ElseIf (.BiometricAuthSetting.BioActionSetting = "OneOnOne") Then
                            Return CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", "", "")
                        Else
                            Return ""
                        End If
                    Case "CardAuth"
                        If (.CardAuthSetting.CardActionSetting = "CardOnly") Then
                            Return CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", "", "")
                        ElseIf (.CardAuthSetting.CardActionSetting = "CardWithPassword") Then
                            Return CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", "", "")
                        Else
                            Return ""
                        End If
                End Select
            End With
            ' Reached for "None" or any unlisted method, since those have no Case branch.
            Return ""
        End Function

        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
            ' Only the exact value "On" shows the on label; every other value, including Nothing,
            ' shows the off label rather than blank text.
            If strPrinterJobStoreMode = "On" Then
                Return CResource.GetResource("ListColumn_SettingOn", "", "")

            Else
                Return CResource.GetResource("ListColumn_SettingOff", "", "")
            End If
        End Function
        Public Shared Function GetADTicketTime(strAuthMode As String, strData As String) As String
            ' In "Server" mode the ticket time text is passed through unchanged; any other mode
            ' shows the No_Setting text and ignores strData.
            If strAuthMode = "Server" Then
                Return strData
            Else
                Return CResource.GetResource("No_Setting", "", "")
            End If
        End Function

        Public Shared Function GetPermission(blnPUEnable As Boolean, blnLogin As Boolean) As String
            ' blnLogin matters only when blnPUEnable is True. True/True gives
            ' AfterThePermittingLogin and True/False gives Permission, while False with any
            ' blnLogin gives NonPermission.
            If (blnPUEnable) Then
                If blnLogin Then
                    Return CResource.GetResource("AfterThePermittingLogin", "", "")
                Else
                    Return CResource.GetResource("Permission", "", "")
                End If
            End If
            Return CResource.GetResource("NonPermission", "", "")
        End Function

    End Class
End Namespace
