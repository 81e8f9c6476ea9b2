' Validates a device's authentication server settings against definition objects that hold the
' rules for each item. Each Valid overload checks items in a fixed order with the inherited
' chkDefineItem and stops at the first failure. On failure it writes the failed item's identifier
' into a shared error-item variable and returns False; True means every item it reached passed.
' The first overload checks the common fields, then only the sub-settings that belong to the
' chosen server type. The second overload checks the server reconnect interval and the ticket
' reuse time, and records errors under the broader auth-setting item instead.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects

Namespace Define.Valid.UserAuth
    Public Class AuthenticationServerInfo
        Inherits Check.CommonCheck

        ''' <summary>
        ''' Compares each field of the device-side server entry with the rule of the same name in
        ''' the definition object. The two objects are walked in parallel, so a new field needs its
        ''' own chkDefineItem call and a matching error-item constant.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
            ByVal objDefObject As Objects.Auth.Parameter.AuthSetting.CAuthenticationServerInfo) As Boolean
            With objCheckObject
                '検証
                'Index
                If Not chkDefineItem(.Index, _
                 objDefObject.Index) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Index
                    Return False
                End If
                'Entry
                If Not chkDefineItem(.Entry, _
                 objDefObject.Entry) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Entry
                    Return False
                End If
                'ServerType
                If Not chkDefineItem(.ServerType, _
                 objDefObject.ServerType) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerType
                    Return False
                End If

                ' ServerType has already passed its definition check, so the branch is chosen from
                ' an accepted value. Any value other than the listed names goes to Case Else,
                ' skips all sub-setting checks and returns True.
                Select Case .ServerType
                    Case "ActiveDirectory"
                        ' Only the sub-object for the selected type is read. The NTLM and LDAP
                        ' sub-objects are not checked when the type is ActiveDirectory, so their
                        ' contents may be anything.
                        With .ActiveDirectoryInfo
                            'ActiveDirectoryDomain
                            If Not chkDefineItem(.ActiveDirectoryDomain, _
                             objDefObject.ActiveDirectoryInfo.ActiveDirectoryDomain) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryDomain
                                Return False
                            End If
                            'ActiveDirectoryTimeout
                            If Not chkDefineItem(.ActiveDirectoryTimeout, _
                             objDefObject.ActiveDirectoryInfo.ActiveDirectoryTimeout) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryTimeout
                                Return False
                            End If
                            'ActiveDirectorySiteName
                            If Not chkDefineItem(.ActiveDirectorySiteName, _
                             objDefObject.ActiveDirectoryInfo.ActiveDirectorySiteName) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectorySiteName
                                Return False
                            End If
                            'ActiveDirectoryDCHostName
                            If Not chkDefineItem(.ActiveDirectoryDCHostName, _
                             objDefObject.ActiveDirectoryInfo.ActiveDirectoryDCHostName) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryDCHostName
                                Return False
                            End If
                        End With
                        Exit Select

                    ' Both NTLM variants share one domain field and the same rules.
                    Case "Ntlm", "Ntlmv2"
                        With .NtlmInfo
                            'NtlmDomain
                            If Not chkDefineItem(.NtlmDomain, _
                             objDefObject.NtlmInfo.NtlmDomain) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            End If

                            ' This format rule is extra to the definition check. A domain such as
                            ' "*CORP" is rejected even if its length and characters are allowed,
                            ' while "CORP*" passes. Unlike the definition-check failures above,
                            ' this path sets ErrorStatus to FormatPattern, so the caller can tell
                            ' a pattern error from other failures.
                            If .NtlmDomain.StartsWith("*") Then
                                ErrorStatus = ERR_STATUS.FormatPattern
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            End If
                        End With
                        Exit Select

                    Case "Ldap"
                        With .LdapServerInfo
                            'ServerAddress
                            If Not chkDefineItem(.ServerAddress, _
                             objDefObject.LdapServerInfo.ServerAddress) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                Return False
                            End If

                            ' An empty or missing address skips the edge-character test. Whether
                            ' empty is allowed is left to chkDefineItem just above. The guard also
                            ' keeps the four string tests below from running on Nothing.
                            If String.IsNullOrEmpty(.ServerAddress) = False Then
                                ' The address must not begin or end with a hyphen or an
                                ' underscore. For example, "-ldap01" and "ldap01_" fail with
                                ' FormatPattern, while "ldap-01" passes because the hyphen is
                                ' inside. Or evaluates all four tests, which is harmless once the
                                ' guard above holds.
                                If .ServerAddress.StartsWith("-") Or .ServerAddress.StartsWith("_") Or .ServerAddress.EndsWith("-") Or .ServerAddress.EndsWith("_") Then
                                    ErrorStatus = ERR_STATUS.FormatPattern
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                    Return False
                                End If
                            End If

                            'SslOn
                            If Not chkDefineItem(.SslOn, _
                             objDefObject.LdapServerInfo.SslOn) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslOn
                                Return False
                            End If
                            'PortNo
                            If Not chkDefineItem(.PortNo, _
                             objDefObject.LdapServerInfo.PortNo) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_PortNo
                                Return False
                            End If
                            'SslPortNo
                            If Not chkDefineItem(.SslPortNo, _
                             objDefObject.LdapServerInfo.SslPortNo) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslPortNo
                                Return False
                            End If
                            'AuthenticationMethod
                            If Not chkDefineItem(.AuthenticationMethod, _
                             objDefObject.LdapServerInfo.AuthenticationMethod) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_AuthenticationMethod
                                Return False
                            End If
                            'TimeOut
                            If Not chkDefineItem(.TimeOut, _
                             objDefObject.LdapServerInfo.TimeOut) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_TimeOut
                                Return False
                            End If
                            'SearchBase
                            If Not chkDefineItem(.SearchBase, _
                             objDefObject.LdapServerInfo.SearchBase) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase
                                Return False
                            End If
                            'SearchBase2
                            If Not chkDefineItem(.SearchBase2, _
                             objDefObject.LdapServerInfo.SearchBase2) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase2
                                Return False
                            End If
                            'SearchBase3
                            If Not chkDefineItem(.SearchBase3, _
                             objDefObject.LdapServerInfo.SearchBase3) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase3
                                Return False
                            End If
                            'SearchAttribute
                            If Not chkDefineItem(.SearchAttribute, _
                             objDefObject.LdapServerInfo.SearchAttribute) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttribute
                                Return False
                            End If
                            ' The search credentials are validated only when IsEnable is set. When
                            ' it is off, User and Password are not checked at all, and any stored
                            ' value is accepted.
                            If .SearchAttributeAuth.IsEnable Then
                                'User
                                If Not chkDefineItem(.SearchAttributeAuth.User, _
                                 objDefObject.LdapServerInfo.SearchAttributeAuth.User) Then
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributeAuthUser
                                    Return False
                                End If
                                'Password
                                If Not chkDefineItem(.SearchAttributeAuth.Password, _
                                 objDefObject.LdapServerInfo.SearchAttributeAuth.Password) Then
                                    ' The error item reported for the password is the
                                    ' SearchAttributePassword constant, not a SearchAttributeAuth
                                    ' one. Callers matching on error items must use this name.
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributePassword
                                    Return False
                                End If
                            End If
                        End With
                        Exit Select

                    ' No checks for other server types, so the function falls through to the True
                    ' result.
                    Case Else

                End Select
            End With
            ' Reached only when every check that applies to the selected server type has passed.
            Return True
        End Function

        ''' <summary>
        ''' Validates the server-wide connection settings. Failures here set ErrorItem_AUTH_SETTING
        ''' rather than the server-info error item. The IsCheckServerReconnect flag lets the caller
        ''' switch off the interval check.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV613.Device.UserAuth.Parameter.CServerSetting, _
            ByVal objDefObject As Objects.Auth.Parameter.AuthSetting.CServerSetting, _
            ByVal IsCheckServerReconnect As Boolean) As Boolean
            ' The interval is checked only when the caller passes True and the reconnect mode is
            ' exactly "Interval". With any other mode the interval value is ignored, and AndAlso
            ' means the mode is not read when the flag is False.
            With objCheckObject
                '検証
                If IsCheckServerReconnect = True AndAlso .ServerReconnectSetting.ServerReconnect = "Interval" Then
                    If Not chkDefineItem(.ServerReconnectSetting.IntervalTime, _
                     objDefObject.ServerReconnectSetting.IntervalTime) Then
                        ErrorItem_AUTH_SETTING = Fixed.AUTH_SETTING.AuthMode_ServerSetting_ServerReconnectSetting_IntervalTime
                        Return False
                    End If
                End If

                ' The ticket reuse time is always checked, whatever the reconnect flag or mode. So
                ' a call with IsCheckServerReconnect False can still fail here.
                If Not chkDefineItem(.ActiveDirectoryTicket.ReusableTimeV2, objDefObject.ActiveDirectoryTicket.ReusableTimeV2) Then
                    ErrorItem_AUTH_SETTING = Fixed.AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTimeV2
                    Return False
                End If
            End With
            ' True means the interval, when required, and the ticket reuse time both passed.
            Return True
        End Function

    End Class
End Namespace
