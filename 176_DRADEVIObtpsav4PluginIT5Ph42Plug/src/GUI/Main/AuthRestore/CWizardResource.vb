' Turns device setting values (enum members, setting strings and Booleans) into localized display
' text for the authentication restore wizard. Each lookup goes through
' Library.CResource.GetResource with the key plus two empty arguments. Every function is shared
' and stateless: the caller reads a value from the device data objects, passes it in and gets a
' string back, and most unrecognized inputs return an empty string rather than raising an error.
' IsSupportSipFax and IsSupportIPAddressFax are the exceptions: they return Booleans and turn any
' exception into False. Several keys (Enabled, Disabled, DoUse, DoNotUse, Permission,
' AuthModeSimple_DeviceAndExtServer) are used by more than one function, so editing one resource
' text changes every label that uses it.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace GUI.Main.AuthRestore
    ''' <summary>
    ''' Holds only shared functions and no fields, so it is never instantiated and keeps nothing
    ''' between calls.
    ''' </summary>
    Public Class CWizardResource
        ''' <summary>
        ''' Reads SimpleAuthenticateMode straight away, so objAuthSetting must not be Nothing. Five
        ''' modes map to their AuthModeSimple_* keys, and the rest fall through to an empty string.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As String
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE
                    Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' MiddleServer and unknown values both show an empty string. The display
                ' cannot tell them apart.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    Return ""
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' This mirrors GetAuthModeDisplayExpression for the wider _MideVan enum. Its first five
        ''' members share the same resource keys, so both mappings must be edited together.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting) As String
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.NONE
                    Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' This branch reuses the key AuthModeSimple_DeviceAndExtServer, which GetAuthType
                ' also uses for "DeviceAndExtServer", so both places show the same text.
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return Library.CResource.GetResource("AuthModeSimple_Server", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")
                Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return ""
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Builds "users / tracks" from the two maximum counts, for example 1000 users and 500
        ''' tracks give "1000 / 500". The track count is fetched first into a local, and the user
        ''' count is fetched inline when the string is joined.
        ''' </summary>
        Public Shared Function GetUSerCounter(ByVal objAuthentication As DataObjectV613.Device.CAuthentication) As String
            Dim intTrackCount As Integer = Utility.CTrack.GetMaxCount(objAuthentication)

            Return Utility.CUser.GetMaxCount(objAuthentication).ToString & " / " & intTrackCount.ToString
        End Function

        ''' <summary>
        ''' Only the three literal values "Passing", "NoPassing" and "Delete" have labels. Any other
        ''' value, including Nothing, returns an empty string.
        ''' </summary>
        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
            Select Case strLimitAction
                Case "Passing"
                    Return Library.CResource.GetResource("LimitAction_Passing", "", "")
                Case "NoPassing"
                    Return Library.CResource.GetResource("LimitAction_NoPassing", "", "")
                Case "Delete"
                    Return Library.CResource.GetResource("LimitAction_Delete", "", "")
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' When the Boolean is False the second argument is never read. When it is True,
        ''' String.Equals does an ordinal comparison, so only the exact text "UserSelect" gives
        ''' ConnectUserSelect and any other text gives ConnectEnabled. In that case
        ''' sCanWithUserAuthentication must not be Nothing, because Equals is called on it.
        ''' </summary>
        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean, ByVal sCanWithUserAuthentication As String) As String
            If blnWithUserAuthentication = True Then
                If sCanWithUserAuthentication.Equals("UserSelect") Then
                    Return Library.CResource.GetResource("ConnectUserSelect", "", "")
                Else
                    Return Library.CResource.GetResource("ConnectEnabled", "", "")
                End If
            Else
                Return Library.CResource.GetResource("ConnectDisabled", "", "")
            End If

        End Function

        ''' <summary>
        ''' Maps the logout display flag onto the Anonymous_YES and Anonymous_NO keys.
        ''' </summary>
        Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
            If blnLogoutDisplaySetting Then
                Return Library.CResource.GetResource("Anonymous_YES", "", "")
            Else
                Return Library.CResource.GetResource("Anonymous_NO", "", "")
            End If

        End Function

        ''' <summary>
        ''' True means sending addresses are limited (LimitsMessage), and False gives
        ''' NotLimitsMessage.
        ''' </summary>
        Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String
            If blnSendAddressLimit Then
                Return Library.CResource.GetResource("LimitsMessage", "", "")
            Else
                Return Library.CResource.GetResource("NotLimitsMessage", "", "")
            End If

        End Function

        ''' <summary>
        ''' The Enabled and Disabled keys here are shared with GetEnableDisableBlackOnly and
        ''' GetPublicBoxLimit.
        ''' </summary>
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            If blnState Then
                Return Library.CResource.GetResource("Enabled", "", "")
            Else
                Return Library.CResource.GetResource("Disabled", "", "")
            End If

        End Function
        Public Shared Function GetUseDoNotUse(ByVal blnState As Boolean) As String
            If blnState Then
                Return Library.CResource.GetResource("DoUse", "", "")
            Else
                Return Library.CResource.GetResource("DoNotUse", "", "")
            End If

        End Function
        ''' <summary>
        ''' The Permission key is also returned by GetPermission when login is not required.
        ''' </summary>
        Public Shared Function GetPermissionDisapproval(ByVal blnState As Boolean) As String
            If blnState Then
                Return Library.CResource.GetResource("Permission", "", "")
            Else
                Return Library.CResource.GetResource("Disapproval", "", "")
            End If

        End Function

        ''' <summary>
        ''' Tries the Boolean form first, and Boolean.TryParse ignores case and surrounding spaces,
        ''' so " TRUE " gives Enabled. If parsing fails, both sides are upper-cased, so "blackonly"
        ''' gives EnableBlackOnly. Anything else, such as "yes", gives an empty string. strState
        ''' must not be Nothing, because ToUpper runs on it once parsing fails.
        ''' </summary>
        Public Shared Function GetEnableDisableBlackOnly(ByVal strState As String) As String
            Dim iCheck As Boolean = False
            If Boolean.TryParse(strState, iCheck) Then
                If iCheck Then
                    Return Library.CResource.GetResource("Enabled", "", "")
                Else
                    Return Library.CResource.GetResource("Disabled", "", "")
                End If
            ElseIf strState.ToUpper.Equals("BlackOnly".ToUpper) Then
                Return Library.CResource.GetResource("EnableBlackOnly", "", "")
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Compares the upper-cased text with "TRUE", so "true" and "True" count as installed.
        ''' Unlike TryParse, spaces are not trimmed: " true" and "1" both give NotInstalled. A
        ''' Nothing value throws at ToUpper.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal strState As String) As String
            If strState.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                Return Library.CResource.GetResource("Message_DeviceOption_Installed", "", "")
            Else
                Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
            End If
        End Function

        ''' <summary>
        ''' Boolean overload of the same mapping, for callers that already hold a parsed flag.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            If blnState Then
                Return Library.CResource.GetResource("Message_DeviceOption_Installed", "", "")
            Else
                Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
            End If
        End Function

        ''' <summary>
        ''' Covers the four authentication types. "DeviceAndExtServer" borrows the
        ''' AuthModeSimple_DeviceAndExtServer key rather than an AuthType_* key, and any other value
        ''' returns an empty string.
        ''' </summary>
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
            Select Case strAuthType
                Case "Device"
                    Return Library.CResource.GetResource("AuthType_Device", "", "")
                Case "Server"
                    Return Library.CResource.GetResource("AuthType_Server", "", "")
                Case "DeviceAndServer"
                    Return Library.CResource.GetResource("AuthType_DeviceAndServer", "", "")
                Case "DeviceAndExtServer"
                    Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer", "", "")

                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Returns True only when three conditions all hold: the device can fax, it supports a SIP
        ''' adapter, and its network fax type is exactly "SipFax". Any exception inside the With
        ''' block, such as a Nothing object along the property chain, is caught and reported as
        ''' False.
        ''' </summary>
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting
                    ' The fax gate passes either on direct fax support or on a prefix/suffix
                    ' connection with a hard disk installed. For example, IsSupportFax False,
                    ' IsPrefixSuffix True and Hdd.IsInstalled True still pass. Because AndAlso
                    ' short-circuits, Hdd is not read when IsPrefixSuffix is False.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then

                        If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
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
        ''' Uses the same fax gate as IsSupportSipFax but skips the SIP adapter check and tests for
        ''' "IPAddressFax". TypeInfo is a single string, so for one settings object this function
        ''' and IsSupportSipFax cannot both return True.
        ''' </summary>
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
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
        ''' Maps the device authentication methods "None", "BiometricAuth" and "CardAuth" to labels,
        ''' and returns an empty string for any other value.
        ''' </summary>
        Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String
            Select Case strDeviceAuthMethod
                Case "None"
                    Return Library.CResource.GetResource("DeviceAuthMethod_None", "", "")
                Case "BiometricAuth"
                    Return Library.CResource.GetResource("DeviceAuthMethod_BiometricAuth", "", "")
                Case "CardAuth"
                    Return Library.CResource.GetResource("DeviceAuthMethod_CardAuth", "", "")

                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' When the limit is on, the raw limit text is joined after a colon without being localized
        ''' or checked, for example the Enabled text followed by ":100". When the limit is off,
        ''' strLimit is ignored.
        ''' </summary>
        Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String
            If isLimitOn Then
                Return Library.CResource.GetResource("Enabled", "", "") & ":" & strLimit
            Else
                Return Library.CResource.GetResource("Disabled", "", "")
            End If


        End Function

        ''' <summary>
        ''' Picks the sub-setting from DeviceAuthMethod. BiometricAuthSetting is read only for
        ''' "BiometricAuth" and CardAuthSetting only for "CardAuth", so the unused one is never
        ''' touched. There is no Try block here, so a Nothing sub-setting for the selected method
        ''' would throw.
        ''' </summary>
        Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As CAuthDeviceSetting) As String
            With AuthDeviceSetting
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        If (.BiometricAuthSetting.BioActionSetting = "OneOnMulti") Then
                            Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", "", "")
                        ElseIf (.BiometricAuthSetting.BioActionSetting = "OneOnOne") Then
                            Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", "", "")
                        ElseIf (.BiometricAuthSetting.BioActionSetting = "OneOnMultiPINCodeAuth") Then
                            Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMultiPINCodeAuth", "", "")
                        End If
                        ' Reached when BioActionSetting matches none of the three known actions,
                        ' so an unknown action shows as an empty label.
                        Return ""
                    Case "CardAuth"
                        If (.CardAuthSetting.CardActionSetting = "CardOnly") Then
                            Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", "", "")
                        ElseIf (.CardAuthSetting.CardActionSetting = "CardWithPassword") Then
                            Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", "", "")
                        ElseIf (.CardAuthSetting.CardActionSetting = "ICCardAuthPINCodeAuth") Then
                            Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_ICCardAuthPINCodeAuth", "", "")
                        End If
                        ' Same fallback for a CardActionSetting that matches none of the three
                        ' card actions.
                        Return ""
                    Case Else
                        Return ""
                End Select
            End With
        End Function

        ''' <summary>
        ''' Only the value "On" shows DoUse. Every other value, including Nothing, shows DoNotUse,
        ''' so an unexpected mode reads as not used rather than blank.
        ''' </summary>
        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
            If strPrinterJobStoreMode = "On" Then
                Return Library.CResource.GetResource("DoUse", "", "")
            Else
                Return Library.CResource.GetResource("DoNotUse", "", "")
            End If
        End Function

        ''' <summary>
        ''' The ticket time text is shown as given only for "Server" and "DeviceAndServer". Every
        ''' other mode, including "Device" and "DeviceAndExtServer", shows the No_Setting label and
        ''' ignores strData.
        ''' </summary>
        Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
            If strAuthMode = "Server" OrElse strAuthMode = "DeviceAndServer" Then
                Return strData
            Else
                Return Library.CResource.GetResource("No_Setting", "", "")
            End If
        End Function

        ''' <summary>
        ''' The vendor flag is checked first and overrides both other flags, so (True, True, True)
        ''' gives AfterThePermittingLogin_VendorKM. Otherwise (True, True, False) gives
        ''' AfterThePermittingLogin and (True, False, False) gives Permission. When blnPUEnable is
        ''' False, blnLogin is ignored and NonPermission is returned.
        ''' </summary>
        Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean, ByVal isVendorKM As Boolean) As String
            If isVendorKM Then
                Return Library.CResource.GetResource("AfterThePermittingLogin_VendorKM", "", "")
            End If
            If blnPUEnable Then
                If blnLogin Then
                    Return Library.CResource.GetResource("AfterThePermittingLogin", "", "")
                Else
                    Return Library.CResource.GetResource("Permission", "", "")
                End If
            Else
                Return Library.CResource.GetResource("NonPermission", "", "")
            End If
        End Function

        ''' <summary>
        ''' Only "Black" and "Color" have labels, and any other colour management value returns an
        ''' empty string.
        ''' </summary>
        Public Shared Function GetColorManage(ByVal strColorManage As String) As String
            Select Case strColorManage
                Case "Black"
                    Return Library.CResource.GetResource("ColorManageBlack", "", "")
                Case "Color"
                    Return Library.CResource.GetResource("ColorManageColor", "", "")
                Case Else
                    Return ""
            End Select
        End Function
    End Class
End Namespace
