' Shared functions turn device authentication and option settings, given as enums, strings or
' Booleans, into text. Each one picks a resource key and returns whatever
' Library.CResource.GetResource yields for it, passing two empty strings as the other arguments
' every time. The functions keep no state and never call one another, so they can be called in any
' order. String inputs are matched against fixed values, and most functions return an empty string
' when nothing matches rather than raising. Two fax checks instead read nested device settings and
' return a Boolean, turning any exception into False.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.DataObject

Namespace GUI.Main.AuthRestore
Public Class CWizardResource

    ''' <summary>
    ''' The mode enum picks one of five resource keys. ErrorMode and any value outside the listed
    ''' members both give an empty string, so a caller cannot tell them apart from the result.
    ''' objAuthSetting must not be Nothing, because its property is read without a check.
    ''' </summary>
    Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As Device.UserAuth.CAuthSetting) As String
        Select Case objAuthSetting.SimpleAuthenticateMode
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' MideVan
    ''' </summary>
    Public Shared Function GetAuthModeDisplayExpression_MideVan(ByVal objAuthSetting As Device.UserAuth.CAuthSetting) As String
        ' Reads SimpleAuthenticateMode_MideVan, a separate enum with server-based modes. Members it
        ' shares with the plain mode reuse the same resource keys, so both mappings show identical
        ' wording for them.
        Select Case objAuthSetting.SimpleAuthenticateMode_MideVan
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                Return Library.CResource.GetResource("AuthModeSimple_None", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                Return Library.CResource.GetResource("AuthModeSimple_TrackAccount", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                Return Library.CResource.GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                Return Library.CResource.GetResource("AuthModeSimple_UserAuth", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
            ' Here the key name does not follow the member name: UserAuthAndExtServer reads the
            ' AuthModeSimple_DeviceAndExtServer entry. Editing that resource entry therefore
            ' changes this text and GetAuthType's text together.
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                Return Library.CResource.GetResource("AuthModeSimple_DeviceAndExtServer", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndExtServer", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                Return Library.CResource.GetResource("AuthModeSimple_Server", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                Return Library.CResource.GetResource("AuthModeSimple_TrackAndServer", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndServer", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Return Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrackAndServer", "", "")
            Case Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Builds the text as user maximum, then " / ", then track maximum, even though the track count
    ''' is fetched first. For example, a user maximum of 1000 and a track maximum of 500 give "1000
    ''' / 500".
    ''' </summary>
    Public Shared Function GetUSerCounter(ByVal objAuthentication As Device.CAuthentication) As String
        Dim intTrackMaxCount As Integer = Utility.CTrack.GetMaxCount(objAuthentication)
        Return Utility.CUser.GetMaxCount(objAuthentication).ToString() + " / " + intTrackMaxCount.ToString()
    End Function

    ''' <summary>
    ''' The match is exact and case-sensitive, so "passing" or " Passing" fall to Case Else and
    ''' return an empty string.
    ''' </summary>
    Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
        Select Case strLimitAction
            Case "Passing" ' "Passing"
                Return Library.CResource.GetResource("LimitAction_Passing", "", "")
            Case "NoPassing" ' "NoPassing"
                Return Library.CResource.GetResource("LimitAction_NoPassing", "", "")
            Case "Delete" ' "Delete"
                Return Library.CResource.GetResource("LimitAction_Delete", "", "")
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' There are three outcomes. When blnWithUserAuthentication is False, the second argument is
    ''' never read and ConnectDisabled is returned. When it is True, only the exact, case-sensitive
    ''' "UserSelect" gives ConnectUserSelect and any other string gives ConnectEnabled, so (True,
    ''' "userselect") yields the ConnectEnabled text. sCanWithUserAuthentication must not be Nothing
    ''' when the flag is True, since Equals is called on it.
    ''' </summary>
    Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean, ByVal sCanWithUserAuthentication As String) As String
        Dim sWithUserAuthentication As String
        If blnWithUserAuthentication Then
            If sCanWithUserAuthentication.Equals("UserSelect") Then
                sWithUserAuthentication = Library.CResource.GetResource("ConnectUserSelect", "", "")
            Else
                sWithUserAuthentication = Library.CResource.GetResource("ConnectEnabled", "", "")
            End If
        Else
            sWithUserAuthentication = Library.CResource.GetResource("ConnectDisabled", "", "")
        End If
        Return sWithUserAuthentication
    End Function

    Public Shared Function GetLogoutDisplaySetting(ByVal blnLogoutDisplaySetting As Boolean) As String
        If blnLogoutDisplaySetting Then
            Return Library.CResource.GetResource("Anonymous_YES", "", "")
        Else
            Return Library.CResource.GetResource("Anonymous_NO", "", "")
        End If
    End Function

    Public Shared Function GetSendAddressLimit(ByVal blnSendAddressLimit As Boolean) As String
        If blnSendAddressLimit Then
            Return Library.CResource.GetResource("LimitsMessage", "", "")
        Else
            Return Library.CResource.GetResource("NotLimitsMessage", "", "")
        End If
    End Function

    ''' <summary>
    ''' GetEnableDisable, GetUseDoNotUse and GetPermissionDisapproval share one pattern: True picks
    ''' the first key of the pair and False the second. GetEnableDisableBlackOnly and
    ''' GetPublicBoxLimit also use the Enabled and Disabled keys, so editing those entries changes
    ''' all three.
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
    ''' GetPermission also returns the Permission key, for a permitted user who need not log in.
    ''' </summary>
    Public Shared Function GetPermissionDisapproval(ByVal blnState As Boolean) As String
        If blnState Then
            Return Library.CResource.GetResource("Permission", "", "")
        Else
            Return Library.CResource.GetResource("Disapproval", "", "")
        End If
    End Function

    ''' <summary>
    ''' Tests the input in two stages, first as a Boolean and then as the word BlackOnly, and
    ''' returns an empty string if neither matches. strState must not be Nothing: TryParse fails on
    ''' it, and ToUpper is then called on Nothing.
    ''' </summary>
    Public Shared Function GetEnableDisableBlackOnly(ByVal strState As String) As String
        Dim state As Boolean = False

        ' Boolean.TryParse ignores case and surrounding white space, so "TRUE" and " false " both
        ' succeed here. Inputs such as "1" or "yes" fail and move on to the BlackOnly test.
        If Boolean.TryParse(strState, state) Then
            If state Then
                Return Library.CResource.GetResource("Enabled", "", "")
            Else
                Return Library.CResource.GetResource("Disabled", "", "")
            End If
        End If

        ' Both sides are upper-cased, so "blackonly" and "BLACKONLY" match, while "Black Only"
        ' with a space does not and yields an empty string.
        If strState.ToUpper.Equals("BlackOnly".ToUpper) Then
            Return Library.CResource.GetResource("EnableBlackOnly", "", "")
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Only a case-insensitive "True" counts as installed. Unlike Boolean.TryParse, this does not
    ''' trim spaces, so " True", "1" and "yes" all give the not-installed text.
    ''' </summary>
    Public Shared Function IsInstaled(ByVal strState As String) As String

        If strState.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
            Return Library.CResource.GetResource("Message_DeviceOption_Installed", "", "")
        Else
            Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
        End If

    End Function

    ''' <summary>
    ''' The Boolean overload returns the same two texts, so string and Boolean sources show matching
    ''' wording.
    ''' </summary>
    Public Shared Function IsInstaled(ByVal blnState As Boolean) As String

        If blnState Then
            Return Library.CResource.GetResource("Message_DeviceOption_Installed", "", "")
        Else
            Return Library.CResource.GetResource("Message_DeviceOption_NotInstalled", "", "")
        End If

    End Function

    ''' <summary>
    ''' "DeviceAndExtServer" uses the AuthModeSimple_DeviceAndExtServer key, not an AuthType_ key,
    ''' so its wording matches the auth-mode display.
    ''' </summary>
    Public Shared Function GetAuthType(ByVal strAuthType As String) As String
        ' Matching is exact and case-sensitive; "deviceandserver" or any other value returns an
        ' empty string.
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
    ''' Returns True only when three conditions hold. First, IsSupportFax is set, or IsPrefixSuffix
    ''' and Hdd.IsInstalled both are. Second, IsSupportSipAdapter is set. Third, the network fax
    ''' type is exactly "SipFax". For example, settings that pass the first two tests but have type
    ''' "IPAddressFax" give False.
    ''' </summary>
    Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting) As Boolean
        Try
            With objDeviceAdminSetting
                If (.DeviceDetailInfo.SupportFunction.IsSupportFax OrElse (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)) AndAlso .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                    Return (.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax")
                End If
                Return False
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same first test as IsSupportSipFax but drops the SIP adapter requirement, then
    ''' needs the type to be exactly "IPAddressFax". The type string cannot equal both values, so
    ''' this and IsSupportSipFax never both return True for the same settings.
    ''' </summary>
    Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting) As Boolean
        Try
            With objDeviceAdminSetting
                If .DeviceDetailInfo.SupportFunction.IsSupportFax OrElse (.DeviceDetailInfo.SystemConnection.IsPrefixSuffix AndAlso .DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                    Return (.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax")
                End If
                Return False
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Three method names are matched exactly and case-sensitively; anything else, Nothing
    ''' included, returns an empty string.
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
    ''' When the limit is on, the Enabled text is joined to strLimit with a colon and no space, so a
    ''' limit of "20" gives the Enabled text followed by ":20". When it is off, strLimit is ignored.
    ''' </summary>
    Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String
        If isLimitOn Then
            Return Library.CResource.GetResource("Enabled", "", "") + ":" + strLimit
        Else
            Return Library.CResource.GetResource("Disabled", "", "")
        End If
    End Function

    ''' <summary>
    ''' DeviceAuthMethod decides which nested setting is read. Only BiometricAuthSetting is read for
    ''' "BiometricAuth" and only CardAuthSetting for "CardAuth", so the other object is never
    ''' touched. An unlisted method or sub-value, such as "None" or "CardOnly " with a trailing
    ''' space, returns an empty string.
    ''' </summary>
    Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As String

        With AuthDeviceSetting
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
    ''' Only the exact string "On" gives DoUse; "on", "Off", an empty string or Nothing all give
    ''' DoNotUse. VB string equality treats Nothing as empty, so Nothing does not raise here. The
    ''' wording matches GetUseDoNotUse.
    ''' </summary>
    Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
        If (strPrinterJobStoreMode = "On") Then
            Return Library.CResource.GetResource("DoUse", "", "")
        Else
            Return Library.CResource.GetResource("DoNotUse", "", "")
        End If
    End Function

    ''' <summary>
    ''' strData is returned unchanged, with no lookup, when the auth mode is exactly "Server" or
    ''' "DeviceAndServer". Any other mode, including "Device" and "DeviceAndExtServer", shows the
    ''' No_Setting text and ignores strData.
    ''' </summary>
    Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
        If (strAuthMode = "Server" OrElse strAuthMode = "DeviceAndServer") Then
            Return strData
        Else
            Return Library.CResource.GetResource("No_Setting", "", "")
        End If
    End Function

    ''' <summary>
    ''' The checks run in a fixed priority. isVendorKM wins over everything; next, a False
    ''' blnPUEnable returns NonPermission whatever blnLogin is; only then does blnLogin choose
    ''' between the login text and the plain permission text. For example, (True, True, False) gives
    ''' AfterThePermittingLogin and (False, True, False) gives NonPermission, so reordering the
    ''' checks changes results.
    ''' </summary>
    Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean, ByVal isVendorKM As Boolean) As String

        If isVendorKM Then
            Return Library.CResource.GetResource("AfterThePermittingLogin_VendorKM", "", "")
        End If

        If Not blnPUEnable Then
            Return Library.CResource.GetResource("NonPermission", "", "")
        End If
        If blnLogin Then
            Return Library.CResource.GetResource("AfterThePermittingLogin", "", "")
        Else
            Return Library.CResource.GetResource("Permission", "", "")
        End If

    End Function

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
