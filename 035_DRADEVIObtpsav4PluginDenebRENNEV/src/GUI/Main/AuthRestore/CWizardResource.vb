' Turns device authentication, account and option settings into localized text by mapping each
' input value to a resource key and looking it up through Library.CResource.GetResource. Inputs
' come as enum readings of a CAuthSetting, raw setting strings or booleans, and most selectors
' return an empty string for a value they do not recognise instead of failing. The class keeps no
' state, so its shared functions can be called in any order. Two functions do not map to text:
' GetUSerCounter builds a count pair and IsSupportIPAddressFax answers a Boolean capability check.
Namespace GUI.Main.AuthRestore
    Public Class CWizardResource
        ''' <summary>
        ''' Maps the simple authentication mode to its display text; the five local modes each have
        ''' their own resource key, and any other value yields an empty string.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting) As String
            Select Case objAuthSetting.SimpleAuthenticateMode()

                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return Library.CResource.GetResource("AuthModeSimple_None")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    ' MiddleServer gets no text, the same result as an unmatched value, so a
                    ' caller cannot tell the two apart from the returned string.
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Reads the separate MideVan mode, which adds the server-based modes. The first five modes
        ''' use the same resource keys as GetAuthModeDisplayExpression, so both show the same text
        ''' for them.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting) As String
            ' Switches on the MideVan reading of the setting, which uses its own enum, not the
            ' value that GetAuthModeDisplayExpression reads.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan()

                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                    Return Library.CResource.GetResource("AuthModeSimple_None")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    ' UserAuthAndExtServer reuses the DeviceAndExtServer key, the same text
                    ' GetAuthType returns for the "DeviceAndExtServer" string.
                    Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return Library.CResource.GetResource("AuthModeSimple_Server")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer")
                Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    ' As in the non-MideVan mapping, MiddleServer and unmatched modes both produce
                    ' an empty string.
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Builds the "users / tracks" maximum-count pair from CUser.GetMaxCount and
        ''' CTrack.GetMaxCount on the same authentication object; for example, limits of 100 and
        ''' 1000 give "100 / 1000".
        ''' </summary>
        Public Shared Function GetUSerCounter(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAuthentication) As String
            Dim trackCount As Integer = DenebRENNEVOPh10Plugin.Utility.CTrack.GetMaxCount(objAuthentication)
            Return DenebRENNEVOPh10Plugin.Utility.CUser.GetMaxCount(objAuthentication).ToString() + " / " + trackCount.ToString()
        End Function
        ''' <summary>
        ''' Maps the limit action setting string to text; only the exact values "Passing",
        ''' "NoPassing" and "Delete" are recognised, and anything else yields an empty string.
        ''' </summary>
        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
            Select Case strLimitAction
                Case "Passing"
                    Return Library.CResource.GetResource("LimitAction_Passing")
                Case "NoPassing"
                    Return Library.CResource.GetResource("LimitAction_NoPassing")
                Case "Delete"
                    Return Library.CResource.GetResource("LimitAction_Delete")
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Combines the enable flag with a mode string into one of three texts; the mode string is
        ''' read only when the flag is True.
        ''' </summary>
        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean, ByVal sCanWithUserAuthentication As String) As String
            Dim str As String
            If blnWithUserAuthentication = True Then
                ' String.Equals here is an ordinal, case-sensitive match, so only "UserSelect"
                ' exactly gives the user-select text; any other value while the flag is True reads
                ' as enabled.
                If sCanWithUserAuthentication.Equals("UserSelect") Then
                    str = Library.CResource.GetResource("ConnectUserSelect")
                Else
                    str = Library.CResource.GetResource("ConnectEnabled")
                End If
            Else
                str = Library.CResource.GetResource("ConnectDisabled")
            End If
            Return str
        End Function
        ''' <summary>
        ''' True maps to the Anonymous_YES text and False to Anonymous_NO.
        ''' </summary>
        Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
            If (blnLogoutDisplaySetting = True) Then
                Return Library.CResource.GetResource("Anonymous_YES")
            Else
                Return Library.CResource.GetResource("Anonymous_NO")
            End If
        End Function
        ''' <summary>
        ''' Chooses between the limited and not-limited message texts for the send-address
        ''' restriction flag.
        ''' </summary>
        Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String
            If (blnSendAddressLimit = True) Then
                Return Library.CResource.GetResource("LimitsMessage")
            Else
                Return Library.CResource.GetResource("NotLimitsMessage")
            End If
        End Function
        ''' <summary>
        ''' Generic on/off text; GetEnableDisableBlackOnly and GetPublicBoxLimit reuse the same
        ''' "Enabled" and "Disabled" keys.
        ''' </summary>
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            If (blnState = True) Then
                Return Library.CResource.GetResource("Enabled")
            Else
                Return Library.CResource.GetResource("Disabled")
            End If
        End Function
        ''' <summary>
        ''' Generic use/do-not-use text, sharing its keys with GetHoldPrinter.
        ''' </summary>
        Public Shared Function GetUseDoNotUse(ByVal blnState As Boolean) As String
            If (blnState = True) Then
                Return Library.CResource.GetResource("DoUse")
            Else
                Return Library.CResource.GetResource("DoNotUse")
            End If
        End Function
        ''' <summary>
        ''' Maps True to the "Permission" key, which GetPermission also returns for an enabled
        ''' feature without login.
        ''' </summary>
        Public Shared Function GetPermissionDisapproval(ByVal blnState As Boolean) As String
            If (blnState = True) Then
                Return Library.CResource.GetResource("Permission")
            Else
                Return Library.CResource.GetResource("Disapproval")
            End If
        End Function
        ''' <summary>
        ''' Handles a tri-state setting string: a Boolean value gives enabled or disabled text,
        ''' "BlackOnly" gives its own text, and anything else gives an empty string.
        ''' </summary>
        Public Shared Function GetEnableDisableBlackOnly(ByVal strState As String) As String
            Dim blnState As Boolean = False
            ' Boolean.TryParse accepts "True" or "False" in any letter case, ignoring surrounding
            ' white space, so "false" falls to the disabled text rather than the BlackOnly check.
            If Boolean.TryParse(strState, blnState) Then
                If (blnState = True) Then
                    Return Library.CResource.GetResource("Enabled")
                Else
                    Return Library.CResource.GetResource("Disabled")
                End If
            ElseIf (strState.ToUpper().Equals("BlackOnly".ToUpper())) Then
                Return Library.CResource.GetResource("EnableBlackOnly")
            Else
                Return ""
            End If
        End Function
        ''' <summary>
        ''' String overload of the installed check for settings stored as text.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal strState As String) As String
            ' Compares against "TRUE" after upper-casing, so any letter case of "true" counts as
            ' installed, while every other string, including "false" or " true" with a space,
            ' reads as not installed.
            If (strState.ToUpper().Equals(Boolean.TrueString.ToUpper())) Then
                Return Library.CResource.GetResource("Message_DeviceOption_Installed")
            Else

                Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled")
            End If
        End Function
        ''' <summary>
        ''' Boolean overload giving the same two texts as the string overload.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            If (blnState = True) Then
                Return Library.CResource.GetResource("Message_DeviceOption_Installed")
            Else
                Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled")
            End If
        End Function
        ''' <summary>
        ''' Maps the authentication type string to text; "DeviceAndExtServer" borrows the
        ''' AuthModeSimple key used by the MideVan mode mapping, and unknown types give an empty
        ''' string.
        ''' </summary>
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
            Select Case strAuthType
                Case "Device"
                    Return Library.CResource.GetResource("AuthType_Device")
                Case "Server"
                    Return Library.CResource.GetResource("AuthType_Server")
                Case "DeviceAndServer"
                    Return Library.CResource.GetResource("AuthType_DeviceAndServer")
                Case "DeviceAndExtServer"
                    Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer")
                Case Else
                    Return ""
            End Select
        End Function
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceAdminSetting) As Boolean
            Try
                Return False
            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Reports whether IP-address fax applies: the device must support fax, or have
        ''' prefix/suffix connection together with an installed HDD, and the network fax type must
        ''' be "IPAddressFax".
        ''' </summary>
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting

                    ' OrElse and AndAlso short-circuit, so the prefix/suffix and HDD properties
                    ' are read only when fax support is False, and the HDD check is skipped when
                    ' prefix/suffix is False.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse
                        (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then


                        ' Reached only when the hardware condition above holds; any other fax type
                        ' string returns False.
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
                ' Any exception while walking the nested settings, such as a
                ' NullReferenceException from an absent sub-object, is treated as not supported
                ' instead of propagating.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Maps the device authentication method string to text; the trailing comma in each call
        ''' leaves GetResource's optional second argument at its default.
        ''' </summary>
        Public Shared Function GetAuthMethod(strDeviceAuthMethod As String) As String
            Select Case strDeviceAuthMethod
                Case "None"
                    Return Library.CResource.GetResource("DeviceAuthMethod_None", )
                Case "BiometricAuth"
                    Return Library.CResource.GetResource("DeviceAuthMethod_BiometricAuth", )
                Case "CardAuth"
                    Return Library.CResource.GetResource("DeviceAuthMethod_CardAuth", )
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' When the limit is on, the limit string is appended unchanged after a colon, for example
        ''' "50" gives the Enabled text followed by ":50"; when off, strLimit is ignored.
        ''' </summary>
        Public Shared Function GetPublicBoxLimit(isLimitOn As Boolean, strLimit As String) As String
            If (isLimitOn) Then
                Return Library.CResource.GetResource("Enabled") + ":" + strLimit
            Else
                Return Library.CResource.GetResource("Disabled")
            End If
        End Function

        ''' <summary>
        ''' Returns the sub-type text for the configured device authentication method, reading only
        ''' the settings object that belongs to that method.
        ''' </summary>
        Public Shared Function GetAuthMethod_Type(AuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting) As String
            With AuthDeviceSetting
                ' Biometric settings are read only for "BiometricAuth" and card settings only for
                ' "CardAuth"; any other method, including "None", returns an empty string without
                ' touching either.
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        ' Each method accepts three named action values, and an unlisted action
                        ' falls through to an empty string.
                        If .BiometricAuthSetting.BioActionSetting = "OneOnMulti" Then
                            Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", )
                        ElseIf .BiometricAuthSetting.BioActionSetting = "OneOnOne" Then
                            Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", )
                        ElseIf .BiometricAuthSetting.BioActionSetting = "OneOnMultiPINCodeAuth" Then
                            Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMultiPINCodeAuth", )
                        Else
                            Return ""
                        End If
                    Case "CardAuth"
                        If .CardAuthSetting.CardActionSetting = "CardOnly" Then
                            Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", )
                        ElseIf .CardAuthSetting.CardActionSetting = "CardWithPassword" Then
                            Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", )
                        ElseIf .CardAuthSetting.CardActionSetting = "ICCardAuthPINCodeAuth" Then
                            Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_ICCardAuthPINCodeAuth", )
                        Else
                            Return ""
                        End If
                    Case Else
                        Return ""
                End Select
            End With
        End Function
        ''' <summary>
        ''' Only the value "On" maps to the use text; every other value, including an empty string,
        ''' reads as not used.
        ''' </summary>
        Public Shared Function GetHoldPrinter(strPrinterJobStoreMode As String) As String
            If strPrinterJobStoreMode = "On" Then
                Return Library.CResource.GetResource("DoUse")
            Else
                Return Library.CResource.GetResource("DoNotUse")
            End If
        End Function
        ''' <summary>
        ''' Returns the raw ticket time only for the two server-based modes; "Device" and
        ''' "DeviceAndExtServer" fall to the no-setting text, with strData ignored.
        ''' </summary>
        Public Shared Function GetADTicketTime(strAuthMode As String, strData As String) As String
            If strAuthMode = "Server" OrElse strAuthMode = "DeviceAndServer" Then
                Return strData
            Else
                Return Library.CResource.GetResource("No_Setting", )
            End If
        End Function

        ''' <summary>
        ''' Chooses among four permission texts with a fixed priority: the vendor flag first, then
        ''' the enable flag, then the login flag.
        ''' </summary>
        Public Shared Function GetPermission(blnPUEnable As Boolean, blnLogin As Boolean, isVendorKM As Boolean) As String
            ' The vendor flag overrides both other flags; for example, (False, False, True) still
            ' returns the vendor text, not NonPermission.
            If (isVendorKM = True) Then
                Return Library.CResource.GetResource("AfterThePermittingLogin_VendorKM")
            End If
            ' blnLogin only matters when the feature is enabled: (True, True, False) gives the
            ' after-login text and (True, False, False) gives plain Permission.
            If (blnPUEnable) Then
                If (blnLogin) Then
                    Return Library.CResource.GetResource("AfterThePermittingLogin")
                Else
                    Return Library.CResource.GetResource("Permission")
                End If
            Else
                Return Library.CResource.GetResource("NonPermission")
            End If
        End Function

        ''' <summary>
        ''' Maps the color management setting to text; only "Black" and "Color" are recognised, and
        ''' any other value gives an empty string.
        ''' </summary>
        Public Shared Function GetColorManage(strColorManage As String) As String
            Select Case strColorManage
                Case "Black"
                    Return Library.CResource.GetResource("ColorManageBlack", )
                Case "Color"
                    Return Library.CResource.GetResource("ColorManageColor", )
                Case Else
                    Return ""
            End Select
        End Function

    End Class
End Namespace
