' Turns authentication, device option, fax and printing settings into display text. Most members
' map a setting value or flag to a resource key and return the text that CResource.GetResource
' gives for that key. Every member is Shared and keeps no state, so callers can use them in any
' order. Unknown string values fall through to an empty string rather than raising. The two fax
' checks catch any exception and report False, so a partly filled settings object gives False
' instead of an error.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility

Namespace GUI.Main.AuthRestore
    Public Class CWizardResource
        ''' <summary>
        ''' Lay chuoi mo ta AuthModeSimple
        ''' </summary>
        ''' <param name="objAuthSetting">Thong tin Auth</param>
        ''' <returns>Xau mo ta</returns>
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As UserAuth.CAuthSetting) As String
            ' Maps the simple authentication mode to its display text. ErrorMode and any value not
            ' listed both give an empty string, so a caller cannot tell them apart from the
            ' result.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return CResource.GetResource("AuthModeSimple_None")

                Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return CResource.GetResource("AuthModeSimple_TrackAccount")

                Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPAsswordOnly
                    Return CResource.GetResource("AuthModeSimple_TrackPasswordOnly")

                Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return CResource.GetResource("AuthModeSimple_UserAuth")

                Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return CResource.GetResource("AuthModeSimple_UserAuthAndTrack")

                Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return ""

                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Get max count of User and Track
        ''' </summary>
        ''' <param name="objAuthentication">CAuthentication</param>
        ''' <returns>Max count of user / Max count of track</returns>
        Public Shared Function GetUSerCounter(ByVal objAuthentication As CAuthentication) As String
            ' The track maximum is read first, but the result puts the user maximum first and the
            ' track maximum second, joined by " / ". For example, a user maximum of 100 and a
            ' track maximum of 50 give "100 / 50".
            Dim trackMaxCount As Integer = CTrack.GetMaxCount(objAuthentication)
            Return CUser.GetMaxCount(objAuthentication).ToString & " / " & trackMaxCount.ToString
        End Function
        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
            ' Only the exact strings Passing and NoPassing are mapped; any other value, including
            ' an empty string, returns an empty string.
            Select Case strLimitAction
                Case "Passing"
                    Return CResource.GetResource("LimitAction_Passing")
                Case "NoPassing"
                    Return CResource.GetResource("LimitAction_NoPassing")
                Case Else
                    Return ""
            End Select
        End Function
        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean) As String
            ' True selects the connect-enabled text and False the connect-disabled text; there is
            ' no third outcome.
            If blnWithUserAuthentication = True Then
                Return CResource.GetResource("ConnectEnabled")
            End If
            Return CResource.GetResource("ConnectDisabled")
        End Function
        Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
            ' A True flag selects the Anonymous_YES text, otherwise Anonymous_NO.
            If blnLogoutDisplaySetting = True Then
                Return CResource.GetResource("Anonymous_YES")
            End If
            Return CResource.GetResource("Anonymous_NO")
        End Function
        Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String
            ' True shows the limits message and False the not-limits message.
            If blnSendAddressLimit = True Then
                Return CResource.GetResource("LimitsMessage")
            End If
            Return CResource.GetResource("NotLimitsMessage")
        End Function
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            ' Shared Enabled/Disabled mapping; GetPublicBoxLimit reuses the same two resource
            ' keys.
            If blnState = True Then
                Return CResource.GetResource("Enabled")
            End If
            Return CResource.GetResource("Disabled")
        End Function
        ''' <summary>
        ''' Method check IsInstalles
        ''' </summary>
        ''' <param name="strState">State</param>
        ''' <returns>Return string</returns>
        Public Shared Function IsInstaled(ByVal strState As String) As String
            ' Both sides are upper-cased before comparing, so any casing of True counts as
            ' installed. For example, "true" and "TRUE" both give the installed text, while "1",
            ' "yes" or an empty string give the not-installed text. A Nothing argument throws,
            ' because ToUpper is called on it.
            If strState.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                Return CResource.GetResource("Message_DeviceOption_Installed")
            Else
                Return CResource.GetResource("Message_DeviceOption_NotInstalled")
            End If
        End Function
        ''' <summary>
        ''' Method check IsInstalles
        ''' </summary>
        ''' <param name="blnState">State</param>
        ''' <returns>Return string</returns>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            ' Boolean overload for callers that already hold a parsed flag; it returns the same
            ' two texts as the string overload.
            If blnState = True Then
                Return CResource.GetResource("Message_DeviceOption_Installed")
            Else
                Return CResource.GetResource("Message_DeviceOption_NotInstalled")
            End If
        End Function
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
            ' Only the exact values Device and Server are mapped; anything else returns an empty
            ' string.
            Select Case strAuthType
                Case "Device"
                    Return CResource.GetResource("AuthType_Device")
                Case "Server"
                    Return CResource.GetResource("AuthType_Server")
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' CHECK if model support Sip Fax is installed
        ''' </summary>
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean
            ' All three conditions must hold for True. First, the device supports fax, or it has
            ' prefix/suffix system connection together with an installed HDD. Second, the device
            ' supports a SIP adapter. Third, the network fax type is exactly "SipFax". Any
            ' exception raised while walking the nested properties is swallowed and reported as
            ' False.
            Try
                With objDeviceAdminSetting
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
        ''' Check is IP Address FAX model is install
        ''' </summary>
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean
            ' Uses the same fax precondition as IsSupportSipFax but skips the SIP adapter check.
            ' It gives True only when the network fax type is exactly "IPAddressFax", so this
            ' check and IsSupportSipFax can never both be True for the same settings.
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
        ''' Method GetAuthMethod
        ''' </summary>
        ''' <param name="strDeviceAuthMethod">Device authentication method</param>
        ''' <returns>Display string of the method</returns>
        Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String
            ' Only None, BiometricAuth and CardAuth are mapped; any other method name returns an
            ' empty string.
            Select Case strDeviceAuthMethod
                Case "None"
                    Return CResource.GetResource("DeviceAuthMethod_None")
                Case "BiometricAuth"
                    Return CResource.GetResource("DeviceAuthMethod_BiometricAuth")
                Case "CardAuth"
                    Return CResource.GetResource("DeviceAuthMethod_CardAuth")
                Case Else
                    Return ""
            End Select
        End Function

        Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String
            Dim result As String
            If isLimitOn Then
                ' When the limit is on, the limit text is appended after a colon with no space.
                ' For example, a limit of "20" yields the Enabled text followed by ":20". When the
                ' limit is off, the limit string is ignored.
                result = CResource.GetResource("Enabled") & ":" & strLimit
            Else
                result = CResource.GetResource("Disabled")
            End If

            Return result
        End Function

        Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As CAuthDeviceSetting) As String
            With AuthDeviceSetting
                ' Only the biometric and card methods have a type to show. None or any other
                ' method falls through the Select to the final empty return, as does an unknown
                ' action setting inside either branch.
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        If .BiometricAuthSetting.BioActionSetting = "OneOnMulti" Then
                            Return CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti")
                        ElseIf .BiometricAuthSetting.BioActionSetting = "OneOnOne" Then
                            Return CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne")
                        Else
                            Return ""
                        End If

                    Case "CardAuth"
                        If .CardAuthSetting.CardActionSetting = "CardOnly" Then
                            Return CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly")
                        ElseIf .CardAuthSetting.CardActionSetting = "CardWithPassword" Then
                            Return CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword")
                        Else
                            Return ""
                        End If

                End Select
            End With
            Return ""
        End Function

        ''' <summary>
        ''' GetHoldPrinter
        ''' </summary>
        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
            ' Only the exact value "On" counts as use; "Off", an empty value or any other string
            ' shows the do-not-use text.
            If strPrinterJobStoreMode = "On" Then
                Return CResource.GetResource("DoUse")
            End If
            Return CResource.GetResource("DoNotUse")
        End Function
        Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
            ' The supplied data is shown unchanged only for server authentication; for any other
            ' mode it is replaced by the No_Setting text.
            If strAuthMode = "Server" Then
                Return strData
            End If
            Return CResource.GetResource("No_Setting")
        End Function
        Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean) As String
            ' Two flags give three outcomes. With the first flag off, the login flag is ignored
            ' and the non-permission text is returned. With it on, the login flag picks between
            ' the after-login text and the plain permission text.
            If blnPUEnable Then
                If blnLogin Then
                    Return CResource.GetResource("AfterThePermittingLogin")
                Else
                    Return CResource.GetResource("Permission")
                End If
            Else
                Return CResource.GetResource("NonPermission")
            End If
        End Function
        ''' <summary>
        ''' Get color manage
        ''' </summary>
        Public Shared Function GetColorManage(ByVal strColorManage As String) As String
            ' Only Black and Color are mapped; any other value shows an empty string.
            Select Case strColorManage
                Case "Black"
                    Return CResource.GetResource("ColorManageBlack")
                Case "Color"

                    Return CResource.GetResource("ColorManageColor")
                Case Else
                    Return ""
            End Select

        End Function
    End Class
End Namespace
