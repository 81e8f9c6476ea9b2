' Validates the authentication-server part of an authentication setting and the related server
' settings, comparing each value against a matching definition object through the inherited
' chkDefineItem. Both Valid overloads are Shared and stop at the first failing item, returning
' False. Before returning, they record which item failed in an inherited error-item field, so the
' caller should read that field only after a False result. The first overload checks the common
' items, then only the sub-block that matches ServerType. The second overload checks the reconnect
' interval when the flag and mode allow it, then always checks the ticket reuse time.
Imports DataObj = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DefObj = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Auth.Parameter
Imports Cst = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant.Fixed

Namespace Define.Valid.UserAuth

    ''' <summary>
    ''' 上位システムとのI/F情報のチェッククラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AuthenticationServerInfo
        Inherits DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Valid.Check.CommonCheck

#Region " 上位システムとのI/F情報のチェック "
        ''' <summary>
        ''' 上位システムとのI/F情報のチェック
        ''' </summary>
        ''' <param name="objCheckObject"></param>
        ''' <param name="objDefObject"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObj.Device.UserAuth.Parameter.CAuthenticationServerInfo,
                                               ByVal objDefObject As DefObj.AuthSetting.CAuthenticationServerInfo) As Boolean
            ' The common items Index, Entry and ServerType are checked in that order. ServerType
            ' must pass before it is used to choose a sub-block, so an invalid type never reaches
            ' the Select Case.
            With objCheckObject
                '要素Indexに対するチェック
                If chkDefineItem(.Index, objDefObject.Index) = False Then
                    ' Each failure branch writes the failing item's identifier to the shared
                    ' error-item field before returning False. That identifier is the only thing
                    ' that tells the caller which element was rejected. Only the latest failure is
                    ' kept, because the field is overwritten on each call that fails.
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Index
                    Return False
                End If
                '要素Entryに対するチェック
                If chkDefineItem(.Entry, objDefObject.Entry) = False Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Entry
                    Return False
                End If
                '要素ServerTypeに対するチェック
                If chkDefineItem(.ServerType, objDefObject.ServerType) = False Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerType
                    Return False
                End If
                ' Exactly one nested info block is validated, chosen by the literal ServerType
                ' text. A ServerType outside "ActiveDirectory", "Ntlm", "Ntlmv2" and "Ldap"
                ' matches no Case, so no nested block is checked. The method then falls through to
                ' Return True.
                Select Case .ServerType
                    Case "ActiveDirectory"
                        'ActiveDirectoryInfo
                        With .ActiveDirectoryInfo
                            '要素ActiveDirectoryDomainに対するチェック
                            If chkDefineItem(.ActiveDirectoryDomain, objDefObject.ActiveDirectoryInfo.ActiveDirectoryDomain) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryDomain
                                Return False
                            End If
                            '要素ActiveDirectoryTimeoutに対するチェック
                            If chkDefineItem(.ActiveDirectoryTimeout, objDefObject.ActiveDirectoryInfo.ActiveDirectoryTimeout) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryTimeout
                                Return False
                            End If
                            '要素ActiveDirectorySiteNameに対するチェック
                            If chkDefineItem(.ActiveDirectorySiteName, objDefObject.ActiveDirectoryInfo.ActiveDirectorySiteName) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectorySiteName
                                Return False
                            End If
                            '要素ActiveDirectoryDCHostNameに対するチェック
                            If chkDefineItem(.ActiveDirectoryDCHostName, objDefObject.ActiveDirectoryInfo.ActiveDirectoryDCHostName) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryDCHostName
                                Return False
                            End If
                        End With
                    ' Both NTLM variants share the NtlmInfo block, so "Ntlm" and "Ntlmv2" follow
                    ' identical rules.
                    Case "Ntlm", "Ntlmv2"
                        'NtlmInfo
                        With .NtlmInfo
                            '要素NtlmDomainに対するチェック
                            If chkDefineItem(.NtlmDomain, objDefObject.NtlmInfo.NtlmDomain) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            Else
                                '要素NtlmDomainに対するチェック
                                If .NtlmDomain.StartsWith("*") Then
                                    ' After the definition check passes, a domain beginning with
                                    ' an asterisk is still rejected. For example, "*corp" fails
                                    ' while "corp*" passes. Unlike the definition-check failures,
                                    ' this branch sets ErrorStatus to FormatPattern itself, so the
                                    ' caller can tell a format-rule rejection apart.
                                    ErrorStatus = Cst.ERR_STATUS.FormatPattern
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                    Return False
                                End If
                            End If

                        End With
                    ' For LDAP, the address and then all connection and search items are checked
                    ' in a fixed order. Any failure reports the first bad item.
                    Case "Ldap"
                        'LdapServerInfo
                        With .LdapServerInfo
                            '要素ServerAddressに対するチェック
                            If chkDefineItem(.ServerAddress, objDefObject.LdapServerInfo.ServerAddress) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                Return False
                            Else
                                ' Only a non-empty address gets the extra hyphen and underscore
                                ' rule. An empty or Nothing address that chkDefineItem accepted
                                ' skips it and passes.
                                If String.IsNullOrEmpty(.ServerAddress) = False Then
                                    '禁止文字列"-"、禁止文字列"_"の場合, エラー
                                    If .ServerAddress.StartsWith("-") _
                                        OrElse .ServerAddress.StartsWith("_") _
                                        OrElse .ServerAddress.EndsWith("-") _
                                        OrElse .ServerAddress.EndsWith("_") Then
                                        ' The address is rejected when it begins or ends with "-"
                                        ' or "_", with FormatPattern set as the status. For
                                        ' example, "srv_" and "-srv" fail, while "s-r_v" passes
                                        ' because the characters only appear inside.
                                        ErrorStatus = Cst.ERR_STATUS.FormatPattern
                                        ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                        Return False
                                    End If
                                End If
                            End If
                            '要素SslOnに対するチェック
                            If chkDefineItem(.SslOn, objDefObject.LdapServerInfo.SslOn) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslOn
                                Return False
                            End If
                            '要素PortNoに対するチェック
                            If chkDefineItem(.PortNo, objDefObject.LdapServerInfo.PortNo) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_PortNo
                                Return False
                            End If
                            '要素SslPortNoに対するチェック
                            If chkDefineItem(.SslPortNo, objDefObject.LdapServerInfo.SslPortNo) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslPortNo
                                Return False
                            End If
                            '要素AuthenticationMethodに対するチェック
                            If chkDefineItem(.AuthenticationMethod, objDefObject.LdapServerInfo.AuthenticationMethod) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_AuthenticationMethod
                                Return False
                            End If
                            '要素TimeOutに対するチェック
                            If chkDefineItem(.TimeOut, objDefObject.LdapServerInfo.TimeOut) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_TimeOut
                                Return False
                            End If
                            '要素SearchBaseに対するチェック
                            If chkDefineItem(.SearchBase, objDefObject.LdapServerInfo.SearchBase) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase
                                Return False
                            End If
                            '要素SearchBase2に対するチェック
                            If chkDefineItem(.SearchBase2, objDefObject.LdapServerInfo.SearchBase2) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase2
                                Return False
                            End If
                            '要素SearchBase3に対するチェック
                            If chkDefineItem(.SearchBase3, objDefObject.LdapServerInfo.SearchBase3) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase3
                                Return False
                            End If
                            '要素SearchAttributeに対するチェック
                            If chkDefineItem(.SearchAttribute, objDefObject.LdapServerInfo.SearchAttribute) = False Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttribute
                                Return False
                            End If
                            '要素SearchAttributeAuthに対するチェック
                            If .SearchAttributeAuth.IsEnable = True Then
                                ' The search user and password are validated only when
                                ' SearchAttributeAuth.IsEnable is True. When it is False, whatever
                                ' values are present are accepted without comparison against the
                                ' definition.
                                If chkDefineItem(.SearchAttributeAuth.User, objDefObject.LdapServerInfo.SearchAttributeAuth.User) = False Then
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributeAuthUser
                                    Return False
                                End If
                                '要素SearchAttributePasswordに対するチェック
                                If chkDefineItem(.SearchAttributeAuth.Password, objDefObject.LdapServerInfo.SearchAttributeAuth.Password) = False Then
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Cst.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributePassword
                                    Return False
                                End If
                            End If
                        End With
                End Select
                ' This point is reached only when every applicable check passed. For an unmatched
                ' ServerType, only the three common items were checked.
                Return True
            End With
        End Function
#End Region

#Region " 上位システムとのI/F情報のチェック "
        ''' <summary>
        ''' 上位システムとのI/F情報のチェック
        ''' </summary>
        ''' <param name="objCheckObject"></param>
        ''' <param name="objDefObject"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valid(ByVal objCheckObject As DataObj.Device.UserAuth.Parameter.CServerSetting,
                                                ByVal objDefObject As DefObj.AuthSetting.CServerSetting,
                                                ByVal IsCheckServerReconnect As Boolean) As Boolean


            ' Failures in this overload are reported through ErrorItem_AUTH_SETTING rather than
            ' the server-info error field, using AUTH_SETTING identifiers.
            With objCheckObject
                'サーバーの再接続設定のチェック
                If (IsCheckServerReconnect = True) Then
                    ' The interval time matters only in "Interval" reconnect mode, and only when
                    ' the caller asks for reconnect checking. With the flag False, or any other
                    ' ServerReconnect text, IntervalTime is not validated at all.
                    If .ServerReconnectSetting.ServerReconnect = "Interval" Then
                        '要素ReconnectionIntervalTime
                        If chkDefineItem(.ServerReconnectSetting.IntervalTime, objDefObject.ServerReconnectSetting.IntervalTime) = False Then
                            ErrorItem_AUTH_SETTING = Cst.AUTH_SETTING.AuthMode_ServerSetting_ServerReconnectSetting_IntervalTime
                            Return False
                        End If
                    End If
                End If

                '要素ActiveDirectoryTicket_ReusableTimeV2 に対するチェック
                If chkDefineItem(.ActiveDirectoryTicket.ReusableTimeV2, objDefObject.ActiveDirectoryTicket.ReusableTimeV2) = False Then
                    ' ReusableTimeV2 is checked on every call, whatever the reconnect flag or
                    ' mode. A bad value here fails even when the interval check was skipped.
                    ErrorItem_AUTH_SETTING = Cst.AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTimeV2
                    Return False
                End If

            End With

            ' True means every check that applied passed. When IsCheckServerReconnect is False,
            ' that covers only the ticket reuse time.
            Return True

        End Function
#End Region

    End Class

End Namespace
