' Turns authentication, device-option and permission settings into localized display strings for a
' wizard screen. Every function is Shared and keeps no state: it switches on an enum value, a
' Boolean or a fixed string literal, then passes the matching key to Library.CResource.GetResource
' and returns the text it gets back. Most string-keyed switches return an empty string for values
' they do not list, so a caller gets a blank rather than an exception. IsSupportSipFax and
' IsSupportIPAddressFax instead return Booleans. They walk a CDeviceAdminSetting object graph and
' turn any exception into False.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth

Namespace GUI.Main.AuthRestore

    ''' <summary>
    ''' The class has no fields. Each result depends only on the arguments and on the resource
    ''' lookup, so the functions can be called in any order and from any caller.
    ''' </summary>
    Public Class CWizardResource

#Region "Get variable"

        ''' <summary>
        ''' Get Auth Mode Display Expression
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks>My.Resources.AuthModeSimple_TrackOrUserAuth</remarks> 
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As CAuthSetting) As String
            ' A Nothing objAuthSetting throws NullReferenceException here, because nothing in this
            ' function catches it.
            Select Case objAuthSetting.SimpleAuthenticateMode

                Case CAuthSetting.EAuthModeSimple.None
                    Return Library.CResource.GetResource("AuthModeSimple_None")

                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount")

                Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly")

                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth")

                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack")
                ' MiddleServer is listed on its own but returns the same empty string as Case
                ' Else. Callers therefore cannot tell it apart from an unmapped mode by looking at
                ' the result.
                Case CAuthSetting.EAuthModeSimple.MiddleServer 'Add 2013.06.11 premier6
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Get Auth Mode Display Expression
        ''' </summary>
        ''' <param name="objAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks>My.Resources.AuthModeSimple_TrackOrUserAuth</remarks> 
        ''' <history>
        ''' 2016-03-07 Add new function GetAuthModeDisplayExpression_MideVan  #132304 [Merge] The option "Account Check Server" is registered by closing the authentication setting view.
        '''  </history>
        Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As CAuthSetting) As String
            ' This is the extended mode set with the server modes added. The first five cases use
            ' the same resource keys as GetAuthModeDisplayExpression. MiddleServer and
            ' unlisted modes return an empty string.
            Select Case objAuthSetting.SimpleAuthenticateMode_MideVan

                Case CAuthSetting.EAuthModeSimple_MideVan.None
                    Return Library.CResource.GetResource("AuthModeSimple_None")

                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAccount")

                Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuth")

                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack")
                ' This case uses key AuthModeSimple_DeviceAndExtServer, not a key named after
                ' UserAuthAndExtServer. GetAuthType uses the same key for "DeviceAndExtServer", so
                ' editing that one resource entry changes both displays.
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer 'User Auth Limitation & Account Auth Limitation & ExtServer
                    Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer")
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer 'ExtServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer")
                ' The server modes from here down to UserAuthAndTrackAndServer have keys that
                ' GetAuthModeDisplayExpression never looks up. Its enum has no such values.
                Case CAuthSetting.EAuthModeSimple_MideVan.Server
                    Return Library.CResource.GetResource("AuthModeSimple_Server")
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer")
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer")
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer")
                Case CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    Return ""
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Get USer Counter*
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetUSerCounter(ByVal objAuthentication As DataObjectV62.Device.CAuthentication) As String
            ' The track maximum is fetched first, but the user maximum is placed on the left. For
            ' example, a user figure of 12 and a track figure of 50 give "12 / 50".
            Dim iMaxCount As Integer = Utility.CTrack.GetMaxCount(objAuthentication)
            Return Utility.CUser.GetMaxCount(objAuthentication).ToString() + " / " + iMaxCount.ToString()
        End Function
      
        ''' <summary>
        ''' Convert Limit action from string to display text
        ''' </summary>
        ''' <param name="strLimitAction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
            ' Only the three listed literals map to text. Nothing, an empty string and any other
            ' value fall to Case Else and give an empty string.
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
        ''' Get Connect with UserAuthentication
        ''' </summary>
        ''' <param name="blnWithUserAuthentication"></param>
        ''' <param name="sCanWithUserAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean, ByVal sCanWithUserAuthentication As String) As String
            ' sCanWithUserAuthentication is read only when the connection is enabled.
            ' String.Equals is ordinal and case-sensitive, so "userselect" shows ConnectEnabled,
            ' and a Nothing string throws NullReferenceException. When disabled, the string is
            ' ignored and may be Nothing.
            If blnWithUserAuthentication = True Then
                If sCanWithUserAuthentication.Equals("UserSelect") Then
                    Return Library.CResource.GetResource("ConnectUserSelect")
                Else
                    Return Library.CResource.GetResource("ConnectEnabled")
                End If
            Else
                Return Library.CResource.GetResource("ConnectDisabled")
            End If
        End Function


        ''' <summary>
        ''' Get Logout Display Setting
        ''' </summary>
        ''' <param name="blnLogoutDisplaySetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
            ' The flag is shown through the Anonymous_YES and Anonymous_NO keys, so this display
            ' shares its text with those entries.
            If blnLogoutDisplaySetting = True Then
                '#4739 Yes  Is Anonymous*
                Return Library.CResource.GetResource("Anonymous_YES")
            Else
                Return Library.CResource.GetResource("Anonymous_NO")
            End If
        End Function

        ''' <summary>
        ''' Get Send Address Limit
        ''' </summary>
        ''' <param name="blnSendAddressLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String
            ' True maps to LimitsMessage and False to NotLimitsMessage. No other input is
            ' possible, so this never returns an empty string.
            If blnSendAddressLimit = True Then
                Return Library.CResource.GetResource("LimitsMessage")
            Else
                Return Library.CResource.GetResource("NotLimitsMessage")
            End If
        End Function

        ''' <summary>
        ''' to convert boolean to “Enable”/”Disable”
        ''' </summary>
        ''' <param name="blnState">Boolean value</param>
        ''' <returns>“Enable”/”Disable”</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            ' The Enabled and Disabled keys are also used by GetEnableDisableBlackOnly and
            ' GetPublicBoxLimit, so changing either entry changes all three displays.
            If blnState = True Then
                Return Library.CResource.GetResource("Enabled")
            Else
                Return Library.CResource.GetResource("Disabled")
            End If
        End Function

        ''' <summary>
        ''' to convert boolean to “Do Use”/”Do Not Use”
        ''' </summary>
        ''' <param name="blnState">Boolean value</param>
        ''' <returns>“Do Use”/”Do Not Use”</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetUseDoNotUse(ByVal blnState As Boolean) As String
            ' GetHoldPrinter shows the same DoUse and DoNotUse keys for a string setting.
            If blnState = True Then
                Return Library.CResource.GetResource("DoUse")
            Else
                Return Library.CResource.GetResource("DoNotUse")
            End If
        End Function


        ''' <summary>
        ''' to convert boolean to “Permission”/”Disapproval”
        ''' </summary>
        ''' <param name="blnState">Boolean value</param>
        ''' <returns>“Permission”/”Disapproval”</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetPermissionDisapproval(ByVal blnState As Boolean) As String
            ' GetPermission also uses the Permission key, for its case where permission is on but
            ' login is not required.
            If blnState = True Then
                Return Library.CResource.GetResource("Permission")
            Else
                Return Library.CResource.GetResource("Disapproval")
            End If
        End Function
       
        ''' <summary>
        ''' GetEnableDisableBlackOnly
        ''' </summary>
        ''' <param name="strState">String value</param>
        ''' <returns>“EnableBlackOnly”/”Disable”</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetEnableDisableBlackOnly(ByVal strState As String) As String
            ' The False initial value is overwritten by TryParse. It only satisfies the ByRef
            ' argument.
            Dim blnState As Boolean = False

            ' Boolean.TryParse accepts "True" or "False" in any letter case and trims surrounding
            ' whitespace, so " true " shows the Enabled text. Any other string, such as "1", goes
            ' on to the BlackOnly test.
            If Boolean.TryParse(strState, blnState) Then
                If blnState = True Then
                    Return Library.CResource.GetResource("Enabled")
                Else
                    Return Library.CResource.GetResource("Disabled")
                End If
            Else
                ' Both sides are uppercased, so "blackonly" and "BLACKONLY" both match, while "1"
                ' returns an empty string. A Nothing strState fails TryParse and then throws
                ' NullReferenceException on ToUpper here.
                If strState.ToUpper.Equals("BlackOnly".ToUpper) = True Then
                    Return Library.CResource.GetResource("EnableBlackOnly")
                Else
                    Return ""
                End If
            End If
        End Function
       
        ''' <summary>
        '''  to check  device is installed or not
        ''' </summary>
        ''' <remarks>Is Installed  Not Installed</remarks>
        ''' <history>
        ''' 2011-12-01 Designed and coded.
        '''</history>
        Public Shared Function IsInstaled(ByVal strState As String) As String
            ' Uppercasing both sides makes "true", "True" and "TRUE" all count as installed. Every
            ' other value, "1" and "" included, reads as not installed. Whitespace is not trimmed,
            ' so " true" counts as not installed, and a Nothing strState throws.
            If strState.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                Return Library.CResource.GetResource("Message_DeviceOption_Installed")
            Else
                Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled")
            End If
        End Function

        ''' <summary>
        ''' convert Boolean to “Is Installed”/”Not Installed”
        ''' </summary>
        ''' <param name="blnState"></param>
        ''' <returns></returns>
        ''' <remarks>Is Installed  Not Installed</remarks>
        ''' <history>
        ''' 2011-12-01 Change method.will be use bool value.
        '''</history>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            ' This Boolean overload gives the same two keys as the String overload. Which overload
            ' runs depends on the argument's compile-time type.
            If blnState Then
                Return Library.CResource.GetResource("Message_DeviceOption_Installed")
            Else
                Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled")
            End If
        End Function

        ''' <summary>
        ''' Get Auth Type
        ''' </summary>
        ''' <param name="strAuthType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
            ' Only these four literals map to text. Any other value, Nothing included, gives an
            ' empty string.
            Select Case strAuthType
                Case "Device"
                    Return Library.CResource.GetResource("AuthType_Device")
                Case "Server"
                    Return Library.CResource.GetResource("AuthType_Server")
                Case "DeviceAndServer"
                    Return Library.CResource.GetResource("AuthType_DeviceAndServer")
                Case "DeviceAndExtServer"
                    ' This value uses the auth-mode key AuthModeSimple_DeviceAndExtServer, not an
                    ' AuthType_ key, so its text changes with that entry.
                    Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer")
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Redmine #13008
        ''' Check if device have SIP Fax/IP Address for Fax
        ''' </summary>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting) As Boolean
            ' The Catch turns any exception, such as NullReferenceException from a Nothing link
            ' anywhere in the property chain, into False. A caller cannot tell missing data from a
            ' device without the feature.
            Try
                With objDeviceAdminSetting
                    ' The fax path counts as present if SupportFunction.IsSupportFax is true, or
                    ' if both SystemConnection.IsPrefixSuffix and LoadingOption.Hdd.IsInstalled
                    ' are true. Because of OrElse and AndAlso, the HDD flag is read only when
                    ' IsPrefixSuffix is true.
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse _
                    (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                        ' The SIP adapter check must also pass before TypeInfo is read.
                        ' IsSupportIPAddressFax has no such step.
                        If .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                            ' Only TypeInfo equal to "SipFax" gives True. "IPAddressFax" or any
                            ' other value gives False.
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
        ''' Redmine #13404
        ''' Check if device have IP Address for Fax
        ''' </summary>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting
                    If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse _
                    (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                        ' The gate is the same as in IsSupportSipFax, minus the SIP adapter check.
                        ' The two functions need different TypeInfo values, so for a given setting
                        ' at most one of them returns True.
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
        ''' Maps the device authentication method literal to its display text. "BiometricAuth" and
        ''' "CardAuth" are the same literals that GetAuthMethod_Type switches on, and "None" appears
        ''' only here.
        ''' </summary>
        Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String
            Select Case strDeviceAuthMethod
                Case "None"
                    Return Library.CResource.GetResource("DeviceAuthMethod_None")
                Case "BiometricAuth"
                    Return Library.CResource.GetResource("DeviceAuthMethod_BiometricAuth")
                Case "CardAuth"
                    Return Library.CResource.GetResource("DeviceAuthMethod_CardAuth")
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Public Box Limitation
        ''' </summary>
        ''' <param name="isLimitOn"></param>
        ''' <param name="strLimit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, _
                                                 ByVal strLimit As String) As String
            Dim strResult As String
            If isLimitOn = True Then
                ' strLimit is appended as given, after a colon and with no space. For example,
                ' strLimit "100" gives the Enabled text followed by ":100", and a Nothing strLimit
                ' leaves only the text and the colon.
                strResult = Library.CResource.GetResource("Enabled") + ":" + strLimit
                Return strResult
            Else
                ' When the limit is off, strLimit is ignored completely.
                strResult = Library.CResource.GetResource("Disabled")
                Return strResult
            End If
        End Function

        ''' <summary>
        ''' Get Authentication  Support Function_Type 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting) As String
            With AuthDeviceSetting
                ' The outer switch decides which sub-setting is read. BiometricAuthSetting is
                ' touched only for "BiometricAuth" and CardAuthSetting only for "CardAuth", so the
                ' unused one may be Nothing without error.
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"

                        Select Case .BiometricAuthSetting.BioActionSetting
                            Case "OneOnMulti"
                                Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti")
                            Case "OneOnOne"
                                Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne")
                            Case Else
                                Return ""
                        End Select

                    Case "CardAuth"

                        Select Case .CardAuthSetting.CardActionSetting
                            Case "CardOnly"
                                Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly")
                            Case "CardWithPassword"
                                Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword")
                            Case Else
                                Return ""
                        End Select

                    Case Else
                        Return ""
                End Select

            End With
        End Function

        ''' <summary>
        ''' Get Printer Jobs  support in Operation Setting Device->Main->Hold
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
            ' Only the literal "On" shows DoUse. Any other value, including an empty string or
            ' Nothing, shows DoNotUse.
            If strPrinterJobStoreMode = "On" Then
                Return Library.CResource.GetResource("DoUse")
            Else
                Return Library.CResource.GetResource("DoNotUse")
            End If
        End Function


        ''' <param name="strAuthMode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
            ' For these two modes strData is returned unchanged, with no resource lookup. Every
            ' other mode, "Device" and "DeviceAndExtServer" included, shows No_Setting whatever
            ' strData holds.
            If strAuthMode = "Server" OrElse _
                strAuthMode = "DeviceAndServer" Then
                Return strData
            Else
                Return Library.CResource.GetResource("No_Setting")
            End If
        End Function

        '#662
        ''' <param name="blnPUEnable"></param>
        ''' <param name="blnLogin"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean, ByVal isVendorKM As Boolean) As String
            ' isVendorKM is checked first and overrides both other flags. Otherwise the flags
            ' combine like this: PUEnable True with login True gives AfterThePermittingLogin, True
            ' with False gives Permission, and PUEnable False gives NonPermission whatever
            ' blnLogin is.
            If isVendorKM Then
                Return Library.CResource.GetResource("AfterThePermittingLogin_VendorKM")
            End If
            If blnPUEnable = True Then
                If blnLogin = True Then
                    Return Library.CResource.GetResource("AfterThePermittingLogin")
                Else
                    Return Library.CResource.GetResource("Permission")
                End If
            Else
                Return Library.CResource.GetResource("NonPermission")
            End If
        End Function

        Public Shared Function GetColorManage(ByVal strColorManage As String) As String
            ' Only "Black" and "Color" map to text. Any other value, Nothing included, gives an
            ' empty string.
            Select Case strColorManage
                Case "Black"
                    Return Library.CResource.GetResource("ColorManageBlack")
                Case "Color"
                    Return Library.CResource.GetResource("ColorManageColor")
                Case Else
                    Return ""
            End Select
        End Function
#End Region
    End Class
End Namespace
