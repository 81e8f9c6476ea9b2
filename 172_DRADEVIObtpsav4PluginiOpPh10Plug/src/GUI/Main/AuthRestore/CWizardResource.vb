' Turns restored device and authentication settings into display text for the wizard's
' authentication restore screens. Each Shared function takes one setting value or settings object
' and matches it against fixed values. On a match it returns the text that GetResource yields for
' the matching key; anything else gets an empty string or an off/disabled text. The class holds no
' state, so the functions can be called in any order. Only the two fax checks return Boolean: they
' look deeper into a device admin setting and treat any exception as not supported.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library.CResource
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility

Namespace GUI.Main.AuthRestore
    Public Class CWizardResource

        ''' <summary>
        ''' Maps each known simple authentication mode to its own resource key. objAuthSetting must
        ''' not be Nothing, because its SimpleAuthenticateMode is read before any case is chosen.
        ''' </summary>
        Public Shared Function GetAuthModeDisplayExpression(ByVal objAuthSetting As UserAuth.CAuthSetting) As String
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return GetResource("AuthModeSimple_None", "", "")
                Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return GetResource("AuthModeSimple_TrackAccount", "", "")
                Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return GetResource("AuthModeSimple_TrackPasswordOnly", "", "")
                Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return GetResource("AuthModeSimple_UserAuth", "", "")
                Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return GetResource("AuthModeSimple_UserAuthAndTrack", "", "")
                ' ErrorMode returns the same empty string as an unrecognized mode, so callers
                ' cannot tell the two apart from the result.
                Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode
                    Return ""
                Case Else
                    Return ""

            End Select
        End Function

        Public Shared Function GetUSerCounter(ByVal objAuthentication As DataObjectV40.Device.CAuthentication) As String

            ' The track maximum is fetched first but placed after the user maximum. For a user
            ' maximum of 5 and a track maximum of 20 the result is "5 / 20".
            Dim int32 As Integer = CTrack.GetMaxCount(objAuthentication)
            Return CUser.GetMaxCount(objAuthentication).ToString & " / " & int32.ToString
        End Function

        Public Shared Function GetLimitAction(ByVal strLimitAction As String) As String
            ' Only the exact values "Passing" and "NoPassing" get text; any other value, including
            ' an empty string, gives an empty string rather than a fallback text.
            Select Case strLimitAction
                Case "Passing"
                    Return GetResource("LimitAction_Passing", "", "")
                Case "NoPassing"
                    Return GetResource("LimitAction_NoPassing", "", "")
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' True gives the ConnectEnabled text and False the ConnectDisabled text. GetEnableDisable
        ''' below follows the same pattern with the Enabled and Disabled keys, which
        ''' GetPublicBoxLimit also uses.
        ''' </summary>
        Public Shared Function GetWithUserAuthentication(ByVal blnWithUserAuthentication As Boolean) As String
            If blnWithUserAuthentication Then
                Return GetResource("ConnectEnabled", "", "")
            End If
            Return GetResource("ConnectDisabled", "", "")
        End Function

        Public Shared Function GetEnableDisable(ByVal blnState As Boolean) As String
            If blnState Then
                Return GetResource("Enabled", "", "")
            End If
            Return GetResource("Disabled", "", "")
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	IsInstaled
        '	Arguments	:	strState	-	string
        '	Comment	:	check value installed
        '-------------------------------------------------------------------------------------
        Public Shared Function IsInstaled(ByVal strState As String) As String
            ' Both sides are upper-cased, so "true", "True" and "TRUE" all count as installed,
            ' while any other text such as "1" or "yes" counts as not installed. strState must not
            ' be Nothing, since ToUpper is called on it.
            If strState.ToUpper.Equals(Boolean.TrueString.ToUpper) Then
                Return GetResource("Message_DeviceOption_Installed", "", "")
            End If
            Return GetResource("Message_DeviceOption_NotInstalled", "", "")
        End Function

        ''' <summary>
        ''' Boolean overload giving the same two texts as the string version, for callers that
        ''' already hold a parsed flag.
        ''' </summary>
        Public Shared Function IsInstaled(ByVal blnState As Boolean) As String
            If blnState Then
                Return GetResource("Message_DeviceOption_Installed", "", "")
            End If
            Return GetResource("Message_DeviceOption_NotInstalled", "", "")
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	GetAuthType
        '	Arguments	:	strAuthType	-	string
        '	Comment	:	get value authtype
        '-------------------------------------------------------------------------------------
        Public Shared Function GetAuthType(ByVal strAuthType As String) As String
            ' Only "Device" and "Server" get text; anything else returns an empty string.
            ' GetADTicketTime tests the same "Server" value to decide whether a ticket time
            ' applies.
            Select Case strAuthType
                Case "Device"
                    Return CResource.GetResource("AuthType_Device", "", "")
                Case "Server"
                    Return CResource.GetResource("AuthType_Server", "", "")
                Case Else
                    Return ""
            End Select
        End Function

        Public Shared Function IsSupportSipFax(ByVal objDeviceAdminSetting As DataObjectV40.Device.CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting
                    ' AndAlso short-circuits, so the network fax TypeInfo is read only when the
                    ' device reports both fax and SIP adapter support. All three conditions must
                    ' hold for True.
                    If (.DeviceDetailInfo.SupportFunction.IsSupportFax AndAlso _
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter) AndAlso _
                        (.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax") Then
                        Return True
                    Else
                        Return False
                    End If
                End With

            Catch ex As Exception
                ' Reached when any part of the property chain fails, for example a Nothing
                ' DeviceDetailInfo or PermanentSetting. The exception does not reach the caller
                ' and is reported as not supported.
                Return False
            End Try
        End Function

        Public Shared Function IsSupportIPAddressFax(ByVal objDeviceAdminSetting As DataObjectV40.Device.CDeviceAdminSetting) As Boolean
            Try
                With objDeviceAdminSetting
                    ' Unlike IsSupportSipFax, no SIP adapter check is made: fax support plus a
                    ' TypeInfo of "IPAddressFax" is enough. The Catch again turns any failure into
                    ' False.
                    If (.DeviceDetailInfo.SupportFunction.IsSupportFax) AndAlso _
                        (.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax") Then
                        Return True
                    Else
                        Return False
                    End If
                End With

            Catch ex As Exception
                Return False
            End Try
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	GetAuthMethod
        '	Arguments	:	strDeviceAuthMethod	-	string
        '	Comment	:	get value auth method
        '-------------------------------------------------------------------------------------
        Public Shared Function GetAuthMethod(ByVal strDeviceAuthMethod As String) As String
            ' Maps the device authentication method to text, using the same values as the outer
            ' branch of GetAuthMethod_Type. Unknown methods give an empty string.
            Select Case strDeviceAuthMethod
                Case "None"
                    Return GetResource("DeviceAuthMethod_None", "", "")
                Case "BiometricAuth"
                    Return GetResource("DeviceAuthMethod_BiometricAuth", "", "")
                Case "CardAuth"
                    Return GetResource("DeviceAuthMethod_CardAuth", "", "")
                Case Else
                    Return ""
            End Select
        End Function

        Public Shared Function GetPublicBoxLimit(ByVal isLimitOn As Boolean, ByVal strLimit As String) As String
            If isLimitOn Then
                ' The limit text is appended after a colon without checks, so isLimitOn True with
                ' strLimit "100" gives the Enabled text followed by ":100". When the limit is off,
                ' strLimit is ignored.
                Return CResource.GetResource("Enabled", "", "") & ":" & strLimit
            End If
            Return CResource.GetResource("Disabled", "", "")
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	GetAuthMethod_Type
        '	Arguments	:	AuthDeviceSetting	-	DataObject
        '	Comment	:	get value auth method type
        '-------------------------------------------------------------------------------------
        Public Shared Function GetAuthMethod_Type(ByVal AuthDeviceSetting As AdminSetting.Permanent.CAuthDeviceSetting) As String
            With AuthDeviceSetting
                ' Two-level choice where the method decides which sub-setting is read:
                ' BiometricAuthSetting only for "BiometricAuth" and CardAuthSetting only for
                ' "CardAuth". For example, "CardAuth" with "CardWithPassword" gives the
                ' card-with-password text. An unknown method or sub-action gives an empty string.
                Select Case .DeviceAuthMethod
                    Case "BiometricAuth"
                        Select Case .BiometricAuthSetting.BioActionSetting
                            Case "OneOnMulti"
                                Return CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnMulti", "", "")
                            Case "OneOnOne"
                                Return CResource.GetResource("Message_DeviceOption_BiometricAuth_OneOnOne", "", "")
                            Case Else
                                Return ""
                        End Select
                    Case "CardAuth"
                        Select Case .CardAuthSetting.CardActionSetting
                            Case "CardOnly"
                                Return CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardOnly", "", "")
                            Case "CardWithPassword"
                                Return CResource.GetResource("Message_DeviceOption_CardAuth_Type_CardWithPassword", "", "")
                            Case Else
                                Return ""
                        End Select
                    Case Else
                        Return ""
                End Select
            End With
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	GetHoldPrinter
        '	Arguments	:	strPrinterJobStoreMode	-	string
        '	Comment	:	get value HoldPrinter
        '-------------------------------------------------------------------------------------
        Public Shared Function GetHoldPrinter(ByVal strPrinterJobStoreMode As String) As String
            ' Only the exact value "On" gives the on text; every other value, including "Off", an
            ' empty string or Nothing, gives the off text.
            If strPrinterJobStoreMode = "On" Then
                Return CResource.GetResource("ListColumn_SettingOn", "", "")
            Else
                Return CResource.GetResource("ListColumn_SettingOff", "", "")
            End If
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	GetADTicketTime
        '	Arguments	:	strAuthMode,strData	-	string
        '	Comment	:	get value AD ticket time
        '-------------------------------------------------------------------------------------
        Public Shared Function GetADTicketTime(ByVal strAuthMode As String, ByVal strData As String) As String
            ' The ticket time is passed through unchanged only for server authentication. For
            ' "Device" or any other mode the No_Setting text replaces it, whatever strData holds.
            If strAuthMode = "Server" Then
                Return strData
            Else
                Return CResource.GetResource("No_Setting", "", "")
            End If
        End Function

        '-------------------------------------------------------------------------------------
        '	Title	:	GetPermission
        '	Arguments	:	blnPUEnable        -   boolean
        '                   blnLogin           -   boolean
        '   Return      :   Enable - Permision
        '               :   Disable - Non permission
        '               :   Auth - Login
        '	Comment	:	get value permission
        '-------------------------------------------------------------------------------------
        Public Shared Function GetPermission(ByVal blnPUEnable As Boolean, ByVal blnLogin As Boolean) As String
            ' blnLogin is consulted only when blnPUEnable is True, so (False, True) and (False,
            ' False) both give the NonPermission text.
            If blnPUEnable Then
                If blnLogin Then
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
