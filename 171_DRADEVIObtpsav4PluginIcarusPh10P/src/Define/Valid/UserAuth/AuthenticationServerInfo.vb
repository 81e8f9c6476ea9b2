' Checks authentication settings against a matching definition object, one field at a time, and
' stops at the first field that fails. The first Valid overload checks one authentication server
' entry: first the fields every entry has, then only the group picked by its ServerType string.
' The second overload checks server-wide settings. Each check goes through the inherited
' chkDefineItem; on failure the method writes which item failed to an ErrorItem field, sometimes
' ErrorStatus too, and returns False. Callers should read those fields only after a False result,
' and the order of checks decides which item is reported when several are bad.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.UserAuth.Validater
Imports objCheck = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports objDef = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Auth.Parameter.AuthSetting
Imports Fixed = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed

Namespace Define.Valid.UserAuth
    ''' <summary>
    ''' Inherits CommonCheck so the shared methods can call chkDefineItem and write the error fields
    ''' with no qualifier.
    ''' </summary>
    Public Class AuthenticationServerInfo
        Inherits CommonCheck

        ''' <summary>
        ''' Walks objCheckObject and objDefObject in step, so each checked value is compared with
        ''' the definition entry at the same path. Returns True only when every check that applies
        ''' to the entry's ServerType passes.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As objCheck.CAuthenticationServerInfo, ByVal objDefObject As objDef.CAuthenticationServerInfo) As Boolean
            With objCheckObject
                ' Index, Entry, ServerName and ServerType are checked before the branch, so a bad
                ' common field is reported even if the type-specific data is also bad.
                If Not chkDefineItem(.Index, objDefObject.Index) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Index
                    Return False
                End If

                If Not chkDefineItem(.Entry, objDefObject.Entry) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.Entry
                    Return False
                End If

                If Not chkDefineItem(.ServerName, objDefObject.ServerName) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                    Return False
                End If

                ' ServerType itself must pass its definition before it is used below to pick which
                ' nested group to check.
                If Not chkDefineItem(.ServerType, objDefObject.ServerType) Then
                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerType
                    Return False
                End If

                ' The match is an exact, case-sensitive string compare. A ServerType that matches
                ' none of the cases, for example "ldap" in lower case, skips all nested checks and
                ' falls through to Return True.
                Select Case .ServerType
                    Case "ActiveDirectory"
                        ' Only ActiveDirectoryInfo is read in this case, so the Ntlm and Ldap
                        ' groups of the same entry are not checked here.
                        With .ActiveDirectoryInfo
                            If Not chkDefineItem(.ActiveDirectoryDomain, objDefObject.ActiveDirectoryInfo.ActiveDirectoryDomain) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryDomain
                                Return False
                            End If

                            If Not chkDefineItem(.ActiveDirectoryTimeout, objDefObject.ActiveDirectoryInfo.ActiveDirectoryTimeout) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ActiveDirectoryInfo_ActiveDirectoryTimeout
                                Return False
                            End If
                        End With

                    ' Both NTLM variants share one set of checks on NtlmInfo.
                    Case "Ntlm", "Ntlmv2"
                        With .NtlmInfo
                            If Not chkDefineItem(.NtlmDomain, objDefObject.NtlmInfo.NtlmDomain) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            End If

                            ' ★本来はPH10.cgiのValidの関数で書かれていたのだが、実行されないので、本関数内に実行処理を移動した
                            ' バリデート開始
                            '  *で始まっているか？
                            If .NtlmDomain.StartsWith("*") Then
                                ' エラー設定
                                ErrorStatus = Fixed.ERR_STATUS.FormatPattern
                                ' This format check runs only after NtlmDomain has passed
                                ' chkDefineItem. Unlike the chkDefineItem failures, it sets
                                ' ErrorStatus to FormatPattern itself before naming the item. For
                                ' example "*corp" is rejected and "corp*" is accepted.
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NtlmInfo_NtlmDomain
                                Return False
                            End If
                        End With
                    Case "Ldap"
                        ' The LDAP fields are checked in the order listed, and the first failure
                        ' wins.
                        With .LdapServerInfo
                            If Not chkDefineItem(.ServerAddress, objDefObject.LdapServerInfo.ServerAddress) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                Return False
                            End If

                            '① 可変パラメーターServerAddressの制約緩和対応（2013-2-20）
                            If Not String.IsNullOrEmpty(.ServerAddress) Then
                                ' The extra rule applies only to a non-empty address that has
                                ' already passed chkDefineItem. A hyphen or underscore at either
                                ' end fails with FormatPattern, but one inside the address is
                                ' allowed. For example "-ldap01" and "ldap01_" fail, and
                                ' "ld-ap_01" passes.
                                If (.ServerAddress.StartsWith("-") OrElse .ServerAddress.StartsWith("_")) _
                                        OrElse (.ServerAddress.EndsWith("-") OrElse .ServerAddress.EndsWith("_")) Then
                                    ErrorStatus = Fixed.ERR_STATUS.FormatPattern
                                    ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_ServerAddress
                                    Return False
                                End If
                            End If
                            '① ここまで

                            If Not chkDefineItem(.SslOn, objDefObject.LdapServerInfo.SslOn) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslOn
                                Return False
                            End If

                            ' PortNo and SslPortNo are both checked whatever SslOn holds, so an
                            ' unused port value can still fail the entry.
                            If Not chkDefineItem(.PortNo, objDefObject.LdapServerInfo.PortNo) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_PortNo
                                Return False
                            End If

                            If Not chkDefineItem(.SslPortNo, objDefObject.LdapServerInfo.SslPortNo) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SslPortNo
                                Return False
                            End If

                            If Not chkDefineItem(.AuthenticationMethod, objDefObject.LdapServerInfo.AuthenticationMethod) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_AuthenticationMethod
                                Return False
                            End If

                            If Not chkDefineItem(.TimeOut, objDefObject.LdapServerInfo.TimeOut) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_TimeOut
                                Return False
                            End If

                            ' The three search bases are checked separately against their own
                            ' definitions, each with its own error item.
                            If Not chkDefineItem(.SearchBase, objDefObject.LdapServerInfo.SearchBase) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase
                                Return False
                            End If

                            If Not chkDefineItem(.SearchBase2, objDefObject.LdapServerInfo.SearchBase2) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase2
                                Return False
                            End If

                            If Not chkDefineItem(.SearchBase3, objDefObject.LdapServerInfo.SearchBase3) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchBase3
                                Return False
                            End If

                            If Not chkDefineItem(.SearchAttribute, objDefObject.LdapServerInfo.SearchAttribute) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttribute
                                Return False
                            End If

                            ' SearchAttributeAuth is a nested object, and its User and Password
                            ' are checked against the matching nested definition values.
                            If Not chkDefineItem(.SearchAttributeAuth.User, objDefObject.LdapServerInfo.SearchAttributeAuth.User) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributeAuthUser
                                Return False
                            End If

                            If Not chkDefineItem(.SearchAttributeAuth.Password, objDefObject.LdapServerInfo.SearchAttributeAuth.Password) Then
                                ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.LdapServerInfo_SearchAttributePassword
                                Return False
                            End If
                        End With
                End Select
            End With

            ' Getting here means no check failed, and this method has left ErrorItem and
            ' ErrorStatus as they were.
            Return True
        End Function
        ''' <summary>
        ''' バリデーションチェック
        ''' </summary>
        ''' <param name="objCheckObject">バリデートを行うデータオブジェクト</param>
        ''' <param name="objDefObject">バリデート定義</param>
        ''' <param name="IsCheckServerReconnect">ServerReconnectのチェックを行うフラグ</param>
        ''' <returns>True：正常　False：異常</returns>
        ''' <remarks>PH10では、ServerReconnectSettingが追加になったため、チェックにサーバー再接続設定の確認を追加する</remarks>
        Public Shared Function Valid(ByVal objCheckObject As objCheck.CServerSetting, ByVal objDefObject As objDef.CServerSetting, ByVal IsCheckServerReconnect As Boolean) As Boolean
            ' This overload reports failures through ErrorItem_AUTH_SETTING with
            ' Fixed.AUTH_SETTING values, not the server-info error item used above.
            With objCheckObject
                ' サーバー再接続設定
                If IsCheckServerReconnect Then
                    '「サーバーの再接続」リストボックスの選択が「間隔指定」選択時のみ検証
                    Select Case .ServerReconnectSetting.ServerReconnect
                        ' IntervalTime is checked only when the flag is True and ServerReconnect
                        ' is exactly "Interval". Any other selection, or a False flag, leaves
                        ' IntervalTime unchecked even if it holds a bad value.
                        Case "Interval"
                            If Not chkDefineItem(.ServerReconnectSetting.IntervalTime, objDefObject.ServerReconnectSetting.IntervalTime) Then
                                ErrorItem_AUTH_SETTING = Fixed.AUTH_SETTING.AuthMode_ServerSetting_ServerReconnectSetting_IntervalTime
                                Return False
                            End If
                    End Select
                End If

                ' The ticket reuse time is checked whatever the flag says, so with
                ' IsCheckServerReconnect False it is the only check this overload makes.
                If Not chkDefineItem(.ActiveDirectoryTicket.ReusableTimeV2, objDefObject.ActiveDirectoryTicket.ReusableTimeV2) Then
                    ErrorItem_AUTH_SETTING = Fixed.AUTH_SETTING.AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTimeV2
                    Return False
                End If
            End With

            ' Returns True when ReusableTimeV2 passes and, if it applied, the interval check
            ' passed too.
            Return True
        End Function


    End Class

End Namespace
