' Turns an authentication-settings object into the XML string handed to PWA. GetAuthSettingMessage
' works only on a copy of the settings. It sets fields to Nothing according to the auth type, the
' enable flags and the CanNoAuthPrintFilter argument. It then calls
' GetConvertToServerFunctionSetting and normalizeEmptyAuthServer, which change that same copy in
' place, so both must run before serialization. The serialized text is then reworked by the tag
' helpers and a chain of text replacements. SetConvertToServerFunctionSetting maps the same
' function-limit values the other way.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' I780-3180: PWA通信対応_印刷⇒Smart Activate対応
    ''' 認証設定をPWAへ引き渡す文字列に変換する
    ''' </summary>
    ''' <param name="AuthSetting">取得する設定ファイル(V7.0以降)</param>
    Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As CAuthSetting, ByVal MessageNamespace As String, ByVal CanNoAuthPrintFilter As Boolean) As String

        Dim stringWriter = New System.IO.StringWriter
        ' All pruning below targets this copy. AuthSetting itself is not written to.
        Dim xmlAuthSetting As CAuthSetting = AuthSetting.Copy()
        ' Any exception from here to the Return, including one thrown by a member reached through
        ' a Nothing object in the property chains below, makes the function return an empty string
        ' instead of throwing.
        Try

            ' String.Empty.Equals(Nothing) is False, so only a real empty string is replaced here,
            ' and a value that is already Nothing stays Nothing.
            If String.Empty.Equals(xmlAuthSetting.CommonMode.LogOutSetting) Then
                xmlAuthSetting.CommonMode.LogOutSetting = Nothing
            End If
            ' There are three outcomes for the IP ranges. They are dropped entirely when the
            ' caller cannot filter no-auth printing or when no-auth printing is off. When no-auth
            ' printing is on, the settings object is kept but its range list is dropped if
            ' IsIPFilterAllow is False.
            If CanNoAuthPrintFilter = False Then
                xmlAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
            Else
                If xmlAuthSetting.CommonMode.IsNoAuthPrintOn = False Then
                    xmlAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    If xmlAuthSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow = False Then
                        xmlAuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                    End If
                End If
            End If

            ' The VB = operator treats Nothing as equal to an empty string, so a Nothing AuthType
            ' does not throw here and simply does not match "None".
            If xmlAuthSetting.AuthMode.AuthType = "None" Then
                If xmlAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse xmlAuthSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                    xmlAuthSetting.AuthMode.AssignedAuthUser = "0"  ' 0:未設定（初期値に戻るように）
                End If
            End If

            ' I770-2410
            Call GetConvertToServerFunctionSetting(xmlAuthSetting.AuthMode.ServerSetting)

            ' This is an alias, not a copy, so every assignment through localServerSetting changes
            ' the copy being serialized. Its function-limit values were already converted by the
            ' call just above.
            Dim localServerSetting = xmlAuthSetting.AuthMode.ServerSetting

            ' The ticket is kept only when ReusableTimeV2 parses as an integer from 0 to 600
            ' inclusive. For example, "300" is kept, while "601", "-1" and "abc" drop the ticket.
            ' Because = treats Nothing as "", a Nothing value also drops it.
            Dim reusableTimeV2 As Integer = 0
            If localServerSetting.ActiveDirectoryTicket.ReusableTimeV2 = "" Then
                localServerSetting.ActiveDirectoryTicket = Nothing
            Else
                If Integer.TryParse(localServerSetting.ActiveDirectoryTicket.ReusableTimeV2, reusableTimeV2) Then
                    If reusableTimeV2 < 0 OrElse 600 < reusableTimeV2 Then
                        localServerSetting.ActiveDirectoryTicket = Nothing
                    End If
                Else
                    localServerSetting.ActiveDirectoryTicket = Nothing
                End If
            End If

            ' I774-2486 ActiveDirectoryDomain NtlmDomain NdsTree NdsContext ServerType null
            localServerSetting.ActiveDirectoryDomain = Nothing
            localServerSetting.NtlmDomain = Nothing
            localServerSetting.NdsTree = Nothing
            localServerSetting.NdsContext = Nothing
            localServerSetting.ServerType = Nothing

            ' Each of these three fields ends as Nothing when it is blank. Any non-empty value is
            ' left as it is.
            If xmlAuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse xmlAuthSetting.AuthMode.EnableHomeAddress = "" Then
                xmlAuthSetting.AuthMode.EnableHomeAddress = Nothing
            End If
            If xmlAuthSetting.AuthMode.EnableURLDestination Is Nothing OrElse xmlAuthSetting.AuthMode.EnableURLDestination = "" Then
                xmlAuthSetting.AuthMode.EnableURLDestination = Nothing
            End If
            If xmlAuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse xmlAuthSetting.AuthMode.SendAddressLimit = "" Then
                xmlAuthSetting.AuthMode.SendAddressLimit = Nothing
            End If

            ' I774-2486
            If Not xmlAuthSetting.AuthMode.IsAuthenticationCash Then
                ' With authentication caching off, the whole reconnect setting is dropped.
                xmlAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
            Else
                ' The comparison is exact and case-sensitive. A Nothing value, "interval" or any
                ' mode other than "Interval" clears IntervalTime while the rest of the reconnect
                ' setting is kept.
                If Not xmlAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect = "Interval" Then
                    xmlAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                End If
            End If

            ' Only these two auth types keep print easy-auth and auth data search content. Every
            ' other type falls through to the Else branch, which drops the easy-auth server
            ' setting and the whole AuthDataSearch.
            If xmlAuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse xmlAuthSetting.AuthMode.AuthType = "Server" Then
                Dim printEasyAuth = xmlAuthSetting.PrintEasyAuthentication
                Dim easyAuthServerSetting As CPrintEasyAuthServerSetting
                ' When easy auth is disabled, only its server setting is removed and the IsEnable
                ' flag itself stays in the output.
                If printEasyAuth.IsEnable = False Then
                    printEasyAuth.ServerSetting = Nothing
                Else
                    easyAuthServerSetting = printEasyAuth.ServerSetting
                    ' Blank server fields and blank LDAP user password or domain are turned into
                    ' Nothing. The LDAP checks are skipped when there is no LdapUser.
                    If String.IsNullOrEmpty(easyAuthServerSetting.ServerAddress) Then
                        easyAuthServerSetting.ServerAddress = Nothing
                    End If
                    If String.IsNullOrEmpty(easyAuthServerSetting.SearchAttribute) Then
                        easyAuthServerSetting.SearchAttribute = Nothing
                    End If
                    ' I774-2486
                    If easyAuthServerSetting.LdapUser IsNot Nothing Then
                        If String.IsNullOrEmpty(easyAuthServerSetting.LdapUser.Password) Then
                            easyAuthServerSetting.LdapUser.Password = Nothing
                        End If
                        If String.IsNullOrEmpty(easyAuthServerSetting.LdapUser.DomainName) Then
                            easyAuthServerSetting.LdapUser.DomainName = Nothing
                        End If
                    End If
                    ' The SSL port is kept only while SSL is on.
                    If Not easyAuthServerSetting.IsSslOn Then
                        easyAuthServerSetting.SslPortNo = Nothing
                    End If
                End If


                ' When auth data search is disabled, its server setting is dropped but
                ' CardInformationWriteSetting is still pruned. The same card-write rule is
                ' repeated in the enabled branch.
                Dim authDataSearch = xmlAuthSetting.AuthDataSearch
                Dim authDataSearchServerSetting As CAuthDataSearchServerSetting
                If authDataSearch.IsEnable = False Then
                    authDataSearch.ServerSetting = Nothing
                    ' If card writing is disabled, all five user-name fields are cleared. If it is
                    ' enabled, only UserName is cleared and the priority, alternate and server
                    ' user names are kept.
                    If authDataSearch.CardInformationWriteSetting.IsEnable = False Then
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server1UserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server2UserName = Nothing
                    Else
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                    End If
                Else
                    authDataSearchServerSetting = authDataSearch.ServerSetting
                    If String.IsNullOrEmpty(authDataSearchServerSetting.ServerAddress) Then
                        authDataSearchServerSetting.ServerAddress = Nothing
                    End If
                    ' This is a case-sensitive match. UserNameAttribute survives only when
                    ' GetUserName is exactly "UserName", and Nothing or "username" drops it.
                    If Not "UserName".Equals(authDataSearchServerSetting.GetUserName) Then
                        authDataSearchServerSetting.UserNameAttribute = Nothing
                    End If
                    If String.IsNullOrEmpty(authDataSearchServerSetting.SearchAttribute) Then
                        authDataSearchServerSetting.SearchAttribute = Nothing
                    End If
                    ' I774-2486
                    If authDataSearchServerSetting.LdapUser IsNot Nothing Then
                        If String.IsNullOrEmpty(authDataSearchServerSetting.LdapUser.Password) Then
                            authDataSearchServerSetting.LdapUser.Password = Nothing
                        End If
                        If String.IsNullOrEmpty(authDataSearchServerSetting.LdapUser.DomainName) Then
                            authDataSearchServerSetting.LdapUser.DomainName = Nothing
                        End If
                    End If
                    If Not authDataSearchServerSetting.IsSslOn Then
                        authDataSearchServerSetting.SslPortNo = Nothing
                    End If
                    If authDataSearch.CardInformationWriteSetting.IsEnable = False Then
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server1UserName = Nothing
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server2UserName = Nothing
                    Else
                        xmlAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                    End If
                End If
            Else
                ' These are the types other than DeviceAndServer and Server, for example None or
                ' MiddleServer.
                xmlAuthSetting.PrintEasyAuthentication.ServerSetting = Nothing
                xmlAuthSetting.AuthDataSearch = Nothing
            End If

            ' The check at the next If also clears DefaultAuthType for MiddleServer.
            If xmlAuthSetting.AuthMode.AuthType = "MiddleServer" Then
                xmlAuthSetting.AuthMode.DefaultAuthType = Nothing
            End If

            With xmlAuthSetting.AuthMode
                .AuthCasheFunction = Nothing
                .CounterManagement = Nothing
                .CounterLimit = Nothing
                ' GetAuthXml 結果を SetAuthXml して、AuthCashはSetしない仕様。
                '   WebService で先に Device 上の AuthCash をクリア(Auth無効化)にする必要がある
                .OverWriteUserInfo = "On"
            End With

            ' I774-2486 authtype=DeviceAndServer・DeviceAndExtServer以外はDefaultAuthType削除
            If Not xmlAuthSetting.AuthMode.AuthType.Equals("DeviceAndServer") _
               AndAlso Not xmlAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                ' For example, "Server" loses DefaultAuthType and "DeviceAndServer" keeps it. A
                ' Nothing AuthType makes Equals throw, and the catch then returns an empty string.
                xmlAuthSetting.AuthMode.DefaultAuthType = Nothing
            End If
            ' ExtServerAllocation survives only for DeviceAndExtServer.
            If Not xmlAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                xmlAuthSetting.AuthMode.ExtServerAllocation = Nothing
            End If
            ' I774-2486 強化認証連携設定にDomain設定がない場合Domain設定を表示しない
            If xmlAuthSetting.StrengthenAuthSetting.IsEnable = False Then
                ' With strengthened auth disabled, the domain block is removed. When it is
                ' enabled, each blank domain field becomes Nothing individually.
                xmlAuthSetting.StrengthenAuthSetting.DomainSetting = Nothing
            Else
                If String.IsNullOrEmpty(xmlAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount) Then
                    xmlAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                End If
                If String.IsNullOrEmpty(xmlAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword) Then
                    xmlAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                End If
                If String.IsNullOrEmpty(xmlAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName) Then
                    xmlAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                End If
                If String.IsNullOrEmpty(xmlAuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut) Then
                    xmlAuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                End If
            End If

            ' I774-2741
            Call normalizeEmptyAuthServer(xmlAuthSetting.ServerGroupSetting)

            ' I770-2410
            ' IM202[Print] ファンクション制限がない時にモバイルプリントを表示してはいけない。
            xmlAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableMobilePrint = Nothing

            ' I900-2113: PWA ver4 ListをArraySize 化(認証設定)
            Dim xmlStr As String = appendArraySizeTag(delTag(appendArraySizeTag(appendArraySizeTag(appendArraySizeTag(appendArraySizeTag(appendArraySizeTag(appendArraySizeTag(appendArraySizeTag(CXmlSerializeUtility.GetSerializedXml(xmlAuthSetting, GetType(CAuthSetting), MessageNamespace), "ActiveDirectoryDomainInfo"), "AuthenticationServerInfo"), "ServerGroupInfo"), "IccServerGroupInfo"), "IccServerGroupServerInfo"), "SimpleServerGroupInfo"), "SimpleServerGroupServerInfo"), "PublicUserSetting").Replace("<AuthenticationServerInfoList />", "").Replace("<ActiveDirectoryDomain />", "").Replace("<ActiveDirectoryDomainInfoList />", "").Replace("<AuthenticationWithPassword />", "").Replace("<EnablePrint />", "").Replace("EnablePrint2", "Print").Replace("<EnableScan />", "").Replace("EnableScan2", "Scan").Replace("<EnablePrintSend />", "").Replace("EnablePrintSend2", "PrintSend").Replace("<EnableCopy />", "").Replace("EnableCopy2", "Copy").Replace("<EnableFaxSend />", "").Replace("EnableFaxSend2", "Fax").Replace("<Server1UserName />", "").Replace("<Server2UserName />", "").Replace("EnableBox", "Box").Replace("EnableScanToUsb", "ScanToUsb").Replace("EnableAddressManualInput", "AddressManualInput").Replace("EnableWebBrowser", "WebBrowser").Replace("EnableMobilePrint", "MobilePrint").Replace("EnableUsbRead", "UsbRead").Replace("EnableFileUpload", "FileUpload").Replace("EnableFileDownload", "FileDownload").Replace("<LdapUser />", "").Replace("<ExtServerAllocation />", "").Replace("<AuthCasheFunction />", "").Replace("<CounterManagement />", "").Replace("<CounterLimit />", "").Replace("<OverWriteUserInfo />", "").Replace("<Index xmlns=""CommonMode"">", "<Index>").Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>").Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>"), "AddressRange")

            ' xmlStr is built in this order. First it is serialized with MessageNamespace. Then it
            ' passes through appendArraySizeTag for seven element names, from
            ' ActiveDirectoryDomainInfo to SimpleServerGroupServerInfo, and delTag for
            ' PublicUserSetting. Next, the Replace chain strips listed empty elements and renames
            ' the EnableX2 tags, for example EnablePrint2 becomes Print. Last comes
            ' appendArraySizeTag for AddressRange. "<EnablePrint />" is removed before
            ' "EnablePrint2" is renamed, so the two never collide.
            Return xmlStr

        Catch ex As Exception
            ' Callers get an empty string, not an exception, for any failure in pruning,
            ' conversion or serialization.
            Return ""
        Finally
            ' The writer is closed on every path, including the early Return of xmlStr and the
            ' error return.
            If stringWriter IsNot Nothing Then stringWriter.Close()
        End Try

    End Function

    ''' <summary>
    ''' Converts each function-limit value for the server: "All" becomes "true", "Off" becomes
    ''' "false", anything else is left as it is, and the older EnableX field is cleared. A Nothing
    ''' value is left as it is and the remaining fields are still converted.
    ''' </summary>
    Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As CServerSetting)
        ' If FunctionLimit is Nothing, nothing is converted. Each of the five fields is handled
        ' the same way: the plain EnableX field is cleared and the EnableX2 field is mapped. For
        ' example, EnableScan2 "All" becomes "true", and "Off" becomes "false".
        If serverSetting IsNot Nothing AndAlso serverSetting.FunctionLimit IsNot Nothing Then
            Try
                With serverSetting.FunctionLimit
                    .EnableCopy = Nothing
                    ' The comparison is case-sensitive, so "all" or "off" are left unconverted.
                    ' Calling Equals on the literal also means a Nothing EnableCopy2 cannot throw.
                    If "All".Equals(.EnableCopy2) Then
                        .EnableCopy2 = "true"
                    ElseIf "Off".Equals(.EnableCopy2) Then
                        .EnableCopy2 = "false"
                    End If
                    .EnableScan = Nothing
                    If "All".Equals(.EnableScan2) Then
                        .EnableScan2 = "true"
                    ElseIf "Off".Equals(.EnableScan2) Then
                        .EnableScan2 = "false"
                    End If
                    .EnablePrintSend = Nothing
                    If "All".Equals(.EnablePrintSend2) Then
                        .EnablePrintSend2 = "true"
                    ElseIf "Off".Equals(.EnablePrintSend2) Then
                        .EnablePrintSend2 = "false"
                    End If
                    .EnableFaxSend = Nothing
                    If "All".Equals(.EnableFaxSend2) Then
                        .EnableFaxSend2 = "true"
                    ElseIf "Off".Equals(.EnableFaxSend2) Then
                        .EnableFaxSend2 = "false"
                    End If
                    .EnablePrint = Nothing
                    If "All".Equals(.EnablePrint2) Then
                        .EnablePrint2 = "true"
                    ElseIf "Off".Equals(.EnablePrint2) Then
                        .EnablePrint2 = "false"
                    End If
                End With
            Catch ex As Exception
                ' エラーは無視して処理を続ける
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This is the reverse of GetConvertToServerFunctionSetting. A parsable boolean string in each
    ''' EnableX2 field becomes "All" for true or "Off" for false, and any other value is left
    ''' unchanged. The plain EnableX fields are not restored.
    ''' </summary>
    Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As CServerSetting)
        If serverSetting IsNot Nothing AndAlso serverSetting.FunctionLimit IsNot Nothing Then
            Try
                ' localBool is shared by all five fields. Each branch is entered only after a
                ' successful TryParse has overwritten it, so a value from an earlier field never
                ' decides a later one.
                Dim localBool As Boolean = False

                With serverSetting.FunctionLimit
                    ' Boolean.TryParse ignores case and surrounding whitespace, so "True" and "
                    ' false " convert, while "All", Nothing or "1" fail and leave the field
                    ' unchanged.
                    If Boolean.TryParse(.EnableCopy2, localBool) Then
                        If localBool Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableScan2, localBool) Then
                        If localBool Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrintSend2, localBool) Then
                        If localBool Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableFaxSend2, localBool) Then
                        If localBool Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrint2, localBool) Then
                        If localBool Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End If
                End With
            Catch ex As Exception
                ' エラーは無視して処理を続ける
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This rebuilds the server's AuthenticationServerInfoList in place, in the same order and with
    ''' the same count. Registered entries keep only the info object matching their server type.
    ''' Unregistered entries are reset to a blank, not-registered record.
    ''' </summary>
    Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As CServerSetting)
        If serverSetting Is Nothing Then Return
        ' Only an actual empty string is replaced, and Nothing stays Nothing.
        If String.Empty.Equals(serverSetting.ServerType) Then
            serverSetting.ServerType = Nothing
        End If
        If serverSetting.AuthenticationServerInfoList Is Nothing Then Return
        ' Iteration uses a copy because the original list is cleared and then refilled inside the
        ' loop. Enumerating the original while adding to it would modify the collection during the
        ' For Each.
        Dim localCol As CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy
        serverSetting.AuthenticationServerInfoList.Clear()
        For Each temp As CAuthenticationServerInfo In localCol
            If temp.IsEntryInfo Then
                ' This is a snapshot taken before the three info objects are cleared, so the
                ' matching one can be restored from it below.
                Dim temp2 As CAuthenticationServerInfo = temp.Copy
                temp.ActiveDirectoryInfo = Nothing
                temp.LdapServerInfo = Nothing
                temp.NtlmInfo = Nothing
                ' Only the info matching the type is put back. A type not listed in the Select
                ' Case leaves all three as Nothing.
                Dim type As CEnumDefine.AuthServerType = temp.WhatIsMyServerType
                Select Case type
                    Case CEnumDefine.AuthServerType.ActiveDirectory
                        temp.ActiveDirectoryInfo = temp2.ActiveDirectoryInfo
                    Case CEnumDefine.AuthServerType.Ldap
                        temp.LdapServerInfo = temp2.LdapServerInfo
                        ' A Nothing, blank or whitespace-only value becomes Nothing.
                        If String.IsNullOrWhiteSpace(temp.LdapServerInfo.TimeOut) Then
                            temp.LdapServerInfo.TimeOut = Nothing
                        End If
                        If String.IsNullOrWhiteSpace(temp.LdapServerInfo.SslPortNo) Then
                            temp.LdapServerInfo.SslPortNo = Nothing
                        End If
                        If String.IsNullOrWhiteSpace(temp.LdapServerInfo.PortNo) Then
                            temp.LdapServerInfo.PortNo = Nothing
                        End If
                    ' Both NTLM variants share the NtlmInfo object.
                    Case CEnumDefine.AuthServerType.Ntlm, CEnumDefine.AuthServerType.Ntlmv2
                        temp.NtlmInfo = temp2.NtlmInfo
                End Select
                ' Every element, registered or not, is added back, which is why the rebuilt list
                ' keeps the original count.
                serverSetting.AuthenticationServerInfoList.Add(temp)
            Else
                Dim temp2 As CAuthenticationServerInfo = temp.Copy
                ' An unregistered entry is marked Entry "false" with EditFlag NotRegistered. Its
                ' name, type and all server info are cleared, so no stale details are sent for it.
                temp.Entry = "false"
                temp.ActiveDirectoryInfo = Nothing
                temp.LdapServerInfo = Nothing
                temp.NtlmInfo = Nothing
                temp.ServerName = Nothing
                temp.ServerType = Nothing
                temp.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                serverSetting.AuthenticationServerInfoList.Add(temp)
            End If
        Next
    End Sub

End Class
End Namespace
