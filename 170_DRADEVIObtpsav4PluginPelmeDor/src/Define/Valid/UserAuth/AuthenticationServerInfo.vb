' Checks a device's authentication-server settings against definition objects that hold the
' allowed values for each item, stopping at the first item that fails. Each item is compared
' through chkDefineItem, which is not declared here and is reached through CommonCheck. On a
' failure the code stores that item's constant in an error-item variable and returns False, so the
' caller can read the variable to learn which item failed. Format-pattern failures also set
' ErrorStatus. The first overload checks the common server fields and then only the sub-block
' chosen by ServerType; the second checks the reconnect interval and the Active Directory ticket
' time.
Option Strict On
Option Explicit On

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' 1.5.4.1.25.1.8.2 テンプレート更新
    ''' 1.6.4.1.47.1.8 4.10.4.2.18.3
    ''' XPath : /data/AuthMode/*[name()="ServerSetting"]/AuthenticationServerInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthenticationServerInfo
        Inherits Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' 1.5.4.1.25.1.8.2 テンプレート更新
        ''' 1.6.4.1.47.1.8 4.10.4.2.18.3
        ''' XPath : /data/AuthMode/*[name()="ServerSetting"]/AuthenticationServerInfo
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象</param>
        ''' <param name="objDefObject">定義値</param>
        ''' <returns>True=有効な値　False=無効な値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                               ByVal objDefObject As Define.Objects.Auth.Parameter.AuthSetting.CAuthenticationServerInfo) As Boolean

            ' Checks run in a fixed order and the first failure returns at once, so the error item
            ' always names the earliest invalid field, and later fields are never examined.
            With objCheckObject
                ' Index and Entry are compared to the definition before anything else; the branch
                ' below does not depend on them.
                If chkDefineItem(.Index, objDefObject.Index) = False Then
                    ' The constant stored here is the only thing that tells the caller which field
                    ' failed, because the Boolean result alone does not identify it.
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                    Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Index
                    Return False
                End If
                If chkDefineItem(.Entry, objDefObject.Entry) = False Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                    Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Entry
                    Return False
                End If
                If chkDefineItem(.ServerName, objDefObject.ServerName) = False Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                    Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                    Return False
                End If
                ' ServerType is checked against its definition before the Select Case below uses
                ' it, so the branch is picked from a value that has already passed the definition
                ' check.
                If chkDefineItem(.ServerType, objDefObject.ServerType) = False Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                    Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerType
                    Return False
                End If

                ' Only the sub-block that matches ServerType is checked, and the other sub-blocks
                ' are ignored even if they hold data. A ServerType that matches no Case skips
                ' every sub-block and reaches Return True.
                Select Case .ServerType
                    ' For ActiveDirectory, the domain is checked first and then the timeout, each
                    ' against the ActiveDirectoryInfo part of the definition.
                    Case "ActiveDirectory"
                        With .ActiveDirectoryInfo
                            If chkDefineItem(.ActiveDirectoryDomain, objDefObject.ActiveDirectoryInfo.ActiveDirectoryDomain) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryDomain
                                Return False
                            End If
                            If chkDefineItem(.ActiveDirectoryTimeout, objDefObject.ActiveDirectoryInfo.ActiveDirectoryTimeout) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryTimeout
                                Return False
                            End If
                        End With
                    ' Both NTLM variants share one sub-block, so Ntlm and Ntlmv2 are validated in
                    ' the same way.
                    Case "Ntlm", "Ntlmv2"

                        With .NtlmInfo
                            ' The definition check comes first; the leading-asterisk rule below is
                            ' an extra format rule on top of it.
                            If chkDefineItem(.NtlmDomain, objDefObject.NtlmInfo.NtlmDomain) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            End If
                            '"*"で始まる文字列の場合はエラー
                            If .NtlmDomain.StartsWith("*") Then
                                ' Unlike the definition-check failures in this method, this rule
                                ' sets ErrorStatus to FormatPattern itself. For example, a domain
                                ' such as "*CORP" passes to this point and then fails here.
                                ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            End If
                        End With

                    ' Nds and NdsOverTcpIp share one sub-block that checks the tree and then the
                    ' context.
                    Case "Nds", "NdsOverTcpIp"

                        With .NdsInfo
                            If chkDefineItem(.NdsTree, objDefObject.NdsInfo.NdsTree) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NdsInfo_NdsTree
                                Return False
                            End If
                            If chkDefineItem(.NdsContext, objDefObject.NdsInfo.NdsContext) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NdsInfo_NdsContext
                                Return False
                            End If
                        End With

                    Case "Ldap"

                        ' LDAP has the most checks: address, SSL flag, both ports, authentication
                        ' method, timeout, search base and attribute, and then the search
                        ' credentials.
                        With .LdapServerInfo

                            '1.6.4.1.47.1.8 4.10.4.2.18.3 LdapServerInfoタグ

                            If chkDefineItem(.ServerAddress, objDefObject.LdapServerInfo.ServerAddress) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                Return False
                            End If

                            ' The format rule applies only when an address is present, so Nothing
                            ' or an empty string is left to the definition check above.
                            If String.IsNullOrEmpty(.ServerAddress) = False Then
                                ' An address may not begin or end with a hyphen or an underscore.
                                ' For example, "-srv" and "srv_" fail here, while "my-srv" passes
                                ' because the hyphen is in the middle.
                                If .ServerAddress.StartsWith("-") OrElse _
                                    .ServerAddress.StartsWith("_") OrElse _
                                    .ServerAddress.EndsWith("-") OrElse _
                                    .ServerAddress.EndsWith("_") Then

                                    ' As with the NTLM rule, this format failure sets ErrorStatus
                                    ' to FormatPattern as well as the error item.
                                    ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                    Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                    Return False

                                End If

                            End If


                            ' Both PortNo and SslPortNo are checked whatever the SslOn value is,
                            ' so each must match its definition even when that port is not in use.
                            If chkDefineItem(.SslOn, objDefObject.LdapServerInfo.SslOn) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslOn
                                Return False
                            End If

                            If chkDefineItem(.PortNo, objDefObject.LdapServerInfo.PortNo) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_PortNo
                                Return False
                            End If

                            If chkDefineItem(.SslPortNo, objDefObject.LdapServerInfo.SslPortNo) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslPortNo
                                Return False
                            End If

                            ' The authentication method is compared only to its definition; no
                            ' check in this method links it to the credential fields below.
                            If chkDefineItem(.AuthenticationMethod, objDefObject.LdapServerInfo.AuthenticationMethod) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_AuthenticationMethod
                                Return False
                            End If


                            If chkDefineItem(.TimeOut, objDefObject.LdapServerInfo.TimeOut) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_TimeOut
                                Return False
                            End If

                            If chkDefineItem(.SearchBase, objDefObject.LdapServerInfo.SearchBase) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase
                                Return False
                            End If

                            If chkDefineItem(.SearchAttribute, objDefObject.LdapServerInfo.SearchAttribute) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttribute
                                Return False
                            End If

                            ' The user and password under SearchAttributeAuth are checked last,
                            ' each with its own error-item constant, so the caller can tell which
                            ' of the two failed.
                            If chkDefineItem(.SearchAttributeAuth.User, objDefObject.LdapServerInfo.SearchAttributeAuth.User) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributeAuthUser
                                Return False
                            End If

                            If chkDefineItem(.SearchAttributeAuth.Password, objDefObject.LdapServerInfo.SearchAttributeAuth.Password) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                                Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributePassword
                                Return False
                            End If
                        End With
                End Select
            End With

            ' This point is reached only when every check on the path chosen by ServerType has
            ' passed.
            Return True

        End Function

        ''' <summary>
        ''' 1.5.4.1.25.1.8.2 テンプレート更新
        ''' 1.6.4.1.47.1.8 4.10.4.2.18.3
        ''' XPath : /data/AuthMode/*[name()="ServerSetting"]
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象</param>
        ''' <param name="objDefObject">定義値</param>
        ''' <returns>True=有効な値　False=無効な値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObjectV62.Device.UserAuth.Parameter.CServerSetting, _
                                               ByVal objDefObject As Define.Objects.Auth.Parameter.AuthSetting.CServerSetting, _
                                               ByVal IsCheckServerReconnect As Boolean) As Boolean

            ' Failures in this overload are written to ErrorItem_AUTH_SETTING, not to the
            ' server-info error item used by the other overload.
            With objCheckObject
                'CheckServerReconnectがtrueの場合のみチェック
                If IsCheckServerReconnect Then
                    ' Because AndAlso short-circuits, IntervalTime is compared only when
                    ' IsCheckServerReconnect is True and ServerReconnect is exactly "Interval".
                    ' With any other reconnect mode, or with the flag False, IntervalTime is not
                    ' checked at all.
                    If .ServerReconnectSetting.ServerReconnect = "Interval" AndAlso _
                        chkDefineItem(.ServerReconnectSetting.IntervalTime, objDefObject.ServerReconnectSetting.IntervalTime) = False Then
                        ' The error item gives the full path of the failing item so the caller can
                        ' report it.
                        ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_ServerReconnectSetting_IntervalTime
                        Return False
                    End If
                End If
                ' The ticket reusable time is checked every time, whatever the flag or the
                ' reconnect mode.
                If chkDefineItem(.ActiveDirectoryTicket.ReusableTime, objDefObject.ActiveDirectoryTicket.ReusableTime) = False Then
                    ErrorItem_AUTH_SETTING = Constant.Fixed.AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
                    Return False
                End If
            End With

            ' True here means that any reconnect interval that applied passed its check and that
            ' the ticket reusable time passed as well.
            Return True

        End Function

    End Class

End Namespace
