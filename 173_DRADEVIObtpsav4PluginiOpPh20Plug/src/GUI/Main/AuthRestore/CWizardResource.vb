' Shared, stateless helpers that turn device setting values (enum members, fixed string codes and
' Booleans) into display text. Each one picks a resource key and passes it to
' CResource.GetResource with two empty arguments. Most string-code lookups return an empty string
' for an unrecognised code instead of raising an error, so the caller just shows a blank field.
' The two fax checks work differently: they walk a CDeviceAdminSetting object graph and fall back
' to False on any exception. No member keeps state or depends on another being called first, so
' callers may use them in any order.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent

Namespace GUI.Main.AuthRestore
	''' ------------------------------------------------------------------------------------------------------
	''' <summary>
	''' Class for using GetResource on any task
	''' </summary>
	''' <remarks></remarks>
	Public Class CWizardResource

        ''' <summary>
        ''' Maps each SimpleAuthenticateMode member to a key named AuthModeSimple_ plus the member
        ''' name. ErrorMode and any value outside the listed members both yield an empty string, so
        ''' the caller gets a blank label rather than an exception.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) As String
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Function return string with format "%user can register% / %track's max count%"
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		''' --------------------------------------------------------------------------------
        Public Shared Function GetUSerCounter(ByVal objAuthentication As DataObjectV34.Device.CAuthentication) As String
            ' The track maximum is fetched before the user maximum, so CTrack.GetMaxCount runs
            ' first. For example, a user maximum of 100 and a track maximum of 1000 give "100 /
            ' 1000".
            Dim intTrackMaxCount As Integer = CTrack.GetMaxCount(objAuthentication)
            Return CUser.GetMaxCount(objAuthentication).ToString & " / " & intTrackMaxCount.ToString
        End Function

        ''' <summary>
        ''' Only the exact codes "Passing" and "NoPassing" have keys. Anything else, including an
        ''' empty string or Nothing, returns an empty string.
        ''' </summary>
        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
            Select Case strLimitAction
                Case "Passing"
                    Return CResource.GetResource("LimitAction_Passing", "", "")
                Case "NoPassing"
                    Return CResource.GetResource("LimitAction_NoPassing", "", "")
                Case Else
                    Return ""
            End Select
        End Function

        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean) As String
            If blnWithUserAuthentication = True Then
                Return CResource.GetResource("ConnectEnabled", "", "")
            Else
                Return CResource.GetResource("ConnectDisabled", "", "")
            End If
        End Function

        Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
            If blnLogoutDisplaySetting = True Then
                Return CResource.GetResource("Anonymous_YES", "", "")
            Else
                Return CResource.GetResource("Anonymous_NO", "", "")
            End If
        End Function

        ''' <summary>
        ''' Uses the same Enabled and Disabled keys as GetPublicBoxLimit, so both show identical
        ''' wording for the on and off states.
        ''' </summary>
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            If blnState = True Then
                Return DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library.CResource.GetResource("Enabled", "", "")
            Else
                Return DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library.CResource.GetResource("Disabled", "", "")
            End If
        End Function

        ''' <summary>
        ''' Get Install option message
        ''' </summary>
        ''' <param name="strState"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' Add 20090804
        ''' </history>
        Public Shared Function IsInstaled(ByVal strState As String) As String
            ' Both sides are upper-cased before being compared with Boolean.TrueString, so "true",
            ' "True" and "TRUE" all count as installed. Any other text, such as "1", "yes" or an
            ' empty string, gives the not-installed message.
            If strState.ToUpper().Equals(Boolean.TrueString.ToUpper()) = True Then
                Return CResource.GetResource("Message_DeviceOption_Installed", "", "")
            Else
                Return CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
            End If
        End Function

        ''' <summary>
        ''' This Boolean overload returns the same two messages as the string version, for callers
        ''' that already hold a parsed value.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            If blnState = True Then
                Return CResource.GetResource("Message_DeviceOption_Installed", "", "")
            Else
                Return CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
            End If
        End Function

        ''' <summary>
        ''' Only "Device" and "Server" have resource keys; any other code returns an empty string.
        ''' </summary>
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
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
        ''' Check is sip fax or not base on AuthSetting and NetworkFax info
        ''' </summary>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting) As Boolean
            ' Every property chain is read inside Try, so if a nested object under
            ' DeviceDetailInfo or PermanentSetting is missing and the access throws, the result is
            ' False instead of an exception.
            Try
                With objDeviceAdminSetting
                    ' Returns True only when fax support, SIP adapter support and a network fax
                    ' type of exactly "SipFax" all hold. Failing any one test returns False at
                    ' that level.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                        If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then
                            If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax" Then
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

        ''' <summary>
        ''' Check is IPAddress fax or not base on AuthSetting and NetworkFax info
        ''' </summary>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting
                    ' Unlike IsSupportSipFax, this check does not read IsSupportSipAdapter. Fax
                    ' support plus a TypeInfo of "IPAddressFax" is enough, so a device with a SIP
                    ' adapter still reports True here when its type is "IPAddressFax".
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                        If .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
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
        ''' "None" has its own resource key, so it is shown as text. That is distinct from the empty
        ''' string returned for unknown method codes.
        ''' </summary>
        Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String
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
        ''' When the limit is on, the Enabled text is followed by a colon and strLimit unchanged, so
        ''' strLimit "50" gives the Enabled text plus ":50". When the limit is off, strLimit is
        ''' ignored.
        ''' </summary>
        Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String
            If isLimitOn = True Then
                Return CResource.GetResource("Enabled", "", "") & ":" & strLimit
            Else
                Return CResource.GetResource("Disabled", "", "")
            End If
        End Function

        Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As CAuthDeviceSetting) As String
            With AuthDeviceSetting

                ' Which nested setting is read depends on the method: BiometricAuth reads only
                ' BiometricAuthSetting.BioActionSetting, and CardAuth reads only
                ' CardAuthSetting.CardActionSetting. The other setting object is not touched.
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        If .BiometricAuthSetting.BioActionSetting = "OneOnMulti" Then
                            Return (CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", "", ""))
                        ElseIf .BiometricAuthSetting.BioActionSetting = "OneOnOne" Then
                            Return (CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", "", ""))
                        Else
                            Return ""
                        End If
                    Case "CardAuth"
                        If .CardAuthSetting.CardActionSetting = "CardOnly" Then
                            Return (CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", "", ""))
                        ElseIf .CardAuthSetting.CardActionSetting = "CardWithPassword" Then
                            Return (CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", "", ""))
                        Else
                            Return ""
                        End If
                End Select
            End With

            ' Reached for any DeviceAuthMethod other than the two handled above, for example
            ' "None", giving an empty string.
            Return ""
        End Function

        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
            ' Only the exact value "On" shows the on text. "Off", an empty string and every other
            ' value show the off text.
            If strPrinterJobStoreMode = "On" Then
                Return CResource.GetResource("ListColumn_SettingOn", "", "")
            Else
                Return CResource.GetResource("ListColumn_SettingOff", "", "")
            End If
        End Function
        ''' <summary>
        ''' Get ADTicket Time
        ''' </summary>
        ''' <param name="strData">User On Protocol </param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
            ' When the mode is "Server", strData is passed back as is, without a resource lookup.
            ' For any other mode strData is ignored and the No_Setting text is returned.
            If strAuthMode = "Server" Then
                Return strData
            Else
                Return CResource.GetResource("No_Setting", "", "")
            End If
        End Function
        ''' <summary>
        ''' Get Permission
        ''' </summary>
        ''' <param name="blnPUEnable">blnPUEnable On Protocol </param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean) As String
            ' blnLogin matters only when blnPUEnable is True. True/True gives
            ' AfterThePermittingLogin, True/False gives Permission, and False with either login
            ' value gives NonPermission.
            If blnPUEnable = True Then
                If blnLogin = True Then
                    Return CResource.GetResource("AfterThePermittingLogin", "", "")
                Else
                    Return CResource.GetResource("Permission", "", "")
                End If
            Else
                Return CResource.GetResource("NonPermission", "", "")
            End If
        End Function

	End Class

End Namespace
