Namespace GUI.Main.AuthRestore
Public Class CWizardResource

    ''' <summary>
    ''' Get UserCounter information text in properties page
    ''' </summary>
    ''' <param name="objAuthentication"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUSerCounter(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication) As String
        'track count
        Dim nMaxCountTrack As Integer = Utility.CTrack.GetMaxCount(objAuthentication)

        'user count
        Dim nMaxCountUser As Integer = Utility.CUser.GetMaxCount(objAuthentication)

        'user counter
        Return nMaxCountUser.ToString() + " / " + nMaxCountTrack.ToString()
    End Function

    ''' <summary>
    ''' Get Limits action - Properties of Auth.server setting are shown
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
        ' Unrecognized actions return an empty string, so the result page shows a blank instead of
        ' a localized text.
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
    ''' Get lock machine when user's authen fail - Properties of Auth.server setting are shown
    ''' </summary>
    ''' <param name="blnWithUserAuthentication"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean, ByVal sCanWithUserAuthentication As String) As String

        'Lock machine when user's authen fail
        If blnWithUserAuthentication = True Then

            ' sCanWithUserAuthentication is only read when the flag is True. "UserSelect" wins,
            ' and any other value, including an empty string, shows as Enabled.
            If sCanWithUserAuthentication.Equals("UserSelect") = True Then

                Return Library.CResource.GetResource("ConnectUserSelect", "", "")

            Else
                'Enable
                Return Library.CResource.GetResource("ConnectEnabled", "", "")

            End If

        End If

        'Disable
        Return Library.CResource.GetResource("ConnectDisabled", "", "")
    End Function

    ''' <summary>
    ''' Get Anonymous display setting - Properties of Auth.server setting are shown
    ''' </summary>
    ''' <param name="blnLogoutDisplaySetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
        'Anonymous display setting
        If blnLogoutDisplaySetting = True Then
            Return Library.CResource.GetResource("Anonymous_YES", "", "")
        Else
            Return Library.CResource.GetResource("Anonymous_NO", "", "")
        End If
    End Function

#Region "Function for Printer/Scanner/Fax"

    ''' <summary>
    ''' Get SimpleAuth Mode display [ZUSB only]
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As String
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                Return Library.CResource.GetResource("AuthModeSimple_Server", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")

            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")

            ' ErrorMode and unknown modes both return an empty string. A mode added to the enum
            ' without a case here shows as blank on the result page.
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return ""

            Case Else
                Return ""

        End Select
    End Function

    ''' <summary>
    ''' Get SimpleAuth Mode display [PH10, Earth, Jupiter .. except ZUSB]
    ''' </summary>
    ''' <param name="objAuthSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As String
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            ' As in the MideVan version, ErrorMode and unknown values give an empty string rather
            ' than a resource text.
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' get an upper limit of device to show Wizard Result
    ''' </summary>
    ''' <param name="blnSendAddressLimit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String
        If blnSendAddressLimit Then
            Return Library.CResource.GetResource("LimitsMessage", "", "")
        End If
        Return Library.CResource.GetResource("NotLimitsMessage", "", "")
    End Function

    ''' <summary>
    ''' get an enable/Disable setting of device to show Wizard Result
    ''' </summary>
    ''' <param name="blnState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
        If blnState Then
            Return Library.CResource.GetResource("Enabled", "", "")
        End If
        Return Library.CResource.GetResource("Disabled", "", "")
    End Function

    ''' <summary>
    ''' get an Use/Do not Use setting of device to show Wizard Result
    ''' </summary>
    ''' <param name="blnState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUseDoNotUse(ByVal blnState As Boolean) As String
        If blnState Then
            Return Library.CResource.GetResource("DoUse", "", "")
        End If
        Return Library.CResource.GetResource("DoNotUse", "", "")
    End Function

    ''' <summary>
    ''' get permission or not to show Wizard Result
    ''' </summary>
    ''' <param name="blnState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermissionDisapproval(ByVal blnState As Boolean) As String
        If blnState Then
            Return Library.CResource.GetResource("Permission", "", "")
        End If
        Return Library.CResource.GetResource("Disapproval", "", "")
    End Function

    ''' <summary>
    ''' get an enable/Disable setting of device to show Wizard Result
    ''' </summary>
    ''' <param name="strState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEnableDisableBlackOnly(ByVal strState As String) As String
        Dim IsEnabled As Boolean = False
        ' Boolean.TryParse accepts "True" or "False" in any letter case, so those values map to
        ' Enabled or Disabled. Only strings that fail to parse are compared with "BlackOnly".
        If Boolean.TryParse(strState, IsEnabled) Then
            If IsEnabled = True Then
                Return Library.CResource.GetResource("Enabled", "", "")
            Else
                Return Library.CResource.GetResource("Disabled", "", "")
            End If
        Else
            ' The comparison is done on upper-cased text, so "blackonly" and "BLACKONLY" both
            ' match. Any other unparsable value, including an empty string, falls through to
            ' String.Empty.
            If strState.ToUpper.Equals("BlackOnly".ToUpper()) Then
                Return Library.CResource.GetResource("EnableBlackOnly", "", "")
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' get an Installed setting of device to show Wizard Result
    ''' </summary>
    ''' <param name="strState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsInstaled(ByVal strState As String) As String
        ' Only the text "True", in any letter case, counts as installed. "False", an empty string
        ' and any other text all show as not installed.
        If strState.ToUpper.Equals(Boolean.TrueString.ToUpper()) Then

            Return Library.CResource.GetResource("Message_DeviceOption_Installed", "", "")

        End If

        Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")

    End Function

    ''' <summary>
    ''' get an Installed setting of device to show Wizard Result
    ''' </summary>
    ''' <param name="blnState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
        If blnState Then
            Return Library.CResource.GetResource("Message_DeviceOption_Installed", "", "")
        End If

        Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")

    End Function

    ''' <summary>
    ''' get an AuthentificationType of device to show Wizard Result
    ''' </summary>
    ''' <param name="strAuthType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthType(ByVal strAuthType As String) As String
        ' Unrecognized authentication types return an empty string. "DeviceAndExtServer" is looked
        ' up under an AuthModeSimple resource key, not an AuthType key.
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
    ''' Check support SIPFax
    ''' </summary>
    ''' <param name="objDeviceAdminSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting) As Boolean
        Try
            ' Any exception while walking the nested settings objects is caught below and returned
            ' as False. A missing sub-object therefore reads as "SIP fax not supported" rather
            ' than raising an error.
            With objDeviceAdminSetting
                'return true if SIPFax supported
                If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse
                  ((.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)) Then

                    ' A SIP fax type alone is not enough. The device must also report a SIP
                    ' adapter, and either fax support or a prefix/suffix connection with an
                    ' installed HDD.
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
    ''' Check support IPAddressFax
    ''' </summary>
    ''' <param name="objDeviceAdminSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting) As Boolean
        Try
            ' Same fax gate as IsSupportSipFax, but no SIP adapter check. Only the network fax
            ' type string must be "IPAddressFax". Exceptions are swallowed the same way and give
            ' False.
            With objDeviceAdminSetting
                'return true if IP Address Fax
                If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse
                  ((.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)) Then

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
    ''' Get Authentication Method
    ''' </summary>
    ''' <param name="strDeviceAuthMethod"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String
        ' Only "None", "BiometricAuth" and "CardAuth" have display texts. Any other method yields
        ' an empty string.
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
    ''' Get Public Box Limit
    ''' </summary>
    ''' <param name="isLimitOn"></param>
    ''' <param name="strLimit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String
        If isLimitOn Then
            ' The limit text is appended as given, with no localization or validation. For
            ' example, strLimit "100" gives the Enabled text followed by ":100".
            Return Library.CResource.GetResource("Enabled", "", "") & ":" & strLimit
        Else
            Return Library.CResource.GetResource("Disabled", "", "")
        End If
    End Function

    ''' <summary>
    ''' Get Authentication Method Type
    ''' </summary>
    ''' <param name="AuthDeviceSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting) As String
        With AuthDeviceSetting
            ' An empty string comes back when the method is "None", an unknown value, or when the
            ' action setting for the method is not one of the two known values.
            Select Case .DeviceAuthMethod
                Case "BiometricAuth"
                    If .BiometricAuthSetting.BioActionSetting = "OneOnMulti" Then
                        Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", "", "")
                    ElseIf .BiometricAuthSetting.BioActionSetting = "OneOnOne" Then
                        Return Library.CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", "", "")
                    Else
                        Return ""
                    End If
                Case "CardAuth"
                    If .CardAuthSetting.CardActionSetting = "CardOnly" Then
                        Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", "", "")
                    ElseIf .CardAuthSetting.CardActionSetting = "CardWithPassword" Then
                        Return Library.CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", "", "")
                    Else
                        Return ""
                    End If
                Case Else
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' Get Hold Printer
    ''' </summary>
    ''' <param name="strPrinterJobStoreMode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
        ' Only the exact value "On" maps to DoUse. "Off", an empty string and any other value show
        ' as DoNotUse.
        If strPrinterJobStoreMode = "On" Then
            Return Library.CResource.GetResource("DoUse", "", "")
        Else
            Return Library.CResource.GetResource("DoNotUse", "", "")
        End If
    End Function

    ''' <summary>
    ''' Get AD Ticket Time
    ''' </summary>
    ''' <param name="strAuthMode"></param>
    ''' <param name="strData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
        ' The stored ticket time is shown only for server-based modes. "Device",
        ' "DeviceAndExtServer" and unknown modes show No_Setting, whatever strData holds.
        If strAuthMode = "Server" OrElse strAuthMode = "DeviceAndServer" Then
            Return strData
        Else
            Return Library.CResource.GetResource("No_Setting", "", "")
        End If
    End Function

#End Region

    ''' <summary>
    ''' Get Permission
    ''' </summary>
    ''' <param name="blnPUEnable"></param>
    ''' <param name="blnLogin"></param>
    ''' <param name="isVendorKM"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean, ByVal isVendorKM As Boolean) As String
        ' The vendor flag is checked first and overrides both other arguments. blnLogin only
        ' matters when blnPUEnable is True. For example, (False, True, False) still gives
        ' NonPermission.
        If isVendorKM Then
            Return Library.CResource.GetResource("AfterThePermittingLogin_VendorKM", "", "")
        End If
        If blnPUEnable Then
            If blnLogin Then
                Return Library.CResource.GetResource("AfterThePermittingLogin", "", "")
            End If
            Return Library.CResource.GetResource("Permission", "", "")
        End If
        Return Library.CResource.GetResource("NonPermission", "", "")
    End Function

    ''' <summary>
    ''' Get Color manage
    ''' </summary>
    ''' <param name="strColorManage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetColorManage(ByVal strColorManage As String) As String
        ' Only "Black" and "Color" are translated. Other values show as an empty string.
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
