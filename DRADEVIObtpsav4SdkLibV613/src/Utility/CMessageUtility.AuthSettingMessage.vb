' Builds the XML request text for an authentication setting: the input is copied, the copy is
' pruned so that blocks and values that do not apply to the chosen mode become Nothing, and the
' result is serialized and then patched by plain string edits. GetAuthSettingMessage drives the
' whole path. Before serializing, it calls GetConvertToServerFunctionSetting to turn the server
' function limits into true/false text and normalizeEmptyAuthServer to tidy the server group
' setting. SetConvertToServerFunctionSetting maps the same five function-limit values back the
' other way. Any exception after the copy is taken makes the message an empty string.
Option Explicit On

Imports System.IO


Namespace Utility

    Partial Public Class CMessageUtility

        ' 2014/09/17 Add 1st Arg
        Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String, ByVal CanNoAuthPrintFilter As Boolean) As String

            Dim sr As New StringWriter()
            ' Every change below is made through Setting, the object returned by Copy, and nothing
            ' is assigned back to AuthSetting. A Nothing AuthSetting throws here, before the Try,
            ' so it reaches the caller instead of yielding an empty string.
            Dim Setting As DataObjectV613.Device.UserAuth.CAuthSetting = AuthSetting.Copy()
            ' Only an empty LogOutSetting becomes Nothing; a Nothing value stays Nothing because
            ' String.Empty.Equals(Nothing) is False.
            Try

                ' 2014/09/17 ADD
                If String.Empty.Equals(Setting.CommonMode.LogOutSetting) Then
                    Setting.CommonMode.LogOutSetting = Nothing
                End If

                ' -- When the noauth equipment prints, an enabled setting confirms it --
                If Not CanNoAuthPrintFilter Then
                    ' IPAddressRangeSettings survives only when CanNoAuthPrintFilter and
                    ' IsNoAuthPrintOn are both True; even then, IPAddressRangeList is kept only
                    ' when IsIPFilterAllow is True.
                    Setting.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    If Not Setting.CommonMode.IsNoAuthPrintOn Then
                        Setting.CommonMode.IPAddressRangeSettings = Nothing
                    Else
                        ' With both flags True, IPAddressRangeSettings must exist; a Nothing value
                        ' throws here and the method returns an empty string.
                        If Not Setting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow Then
                            Setting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                        End If
                    End If
                End If

                ' authtype denial
                If (Setting.AuthMode.AuthType = "None") Then
                    ' this case, publicusersetting is denial
                    If Setting.AuthMode.AssignedAuthUser Is Nothing OrElse Setting.AuthMode.AssignedAuthUser.Length = 0 Then
                        ' AssignedAuthUser is filled only for AuthType "None" and only when it is
                        ' Nothing or empty; a value already set is left as it is.
                        Setting.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                ' 2014/09/17 ADD
                GetConvertToServerFunctionSetting(Setting.AuthMode.ServerSetting)

                ' GetConvertToServerFunctionSetting has just rewritten the function limits of this
                ' same server setting. It tolerates a Nothing ServerSetting, but the reads through
                ' s below do not, so a Nothing ServerSetting or ActiveDirectoryTicket throws and
                ' ends in an empty result. s is only a local alias, so its edits land on Setting,
                ' and setting s to Nothing later leaves them in place.
                Dim s As DataObjectV613.Device.UserAuth.Parameter.CServerSetting
                s = Setting.AuthMode.ServerSetting

                ' Domain Setting
                Dim count As Integer = 0
                ' The ticket is kept only when ReusableTime parses as an integer from 0 to 600
                ' inclusive. "0" and "600" stay; "601", "-1", "10m" and "" drop the whole
                ' ActiveDirectoryTicket. VB's = treats Nothing as "", so Nothing drops it too.
                If s.ActiveDirectoryTicket.ReusableTime = "" Then
                    s.ActiveDirectoryTicket = Nothing
                ElseIf Int32.TryParse(s.ActiveDirectoryTicket.ReusableTime, count) Then
                    If (0 > count OrElse count > 600) Then
                        s.ActiveDirectoryTicket = Nothing
                    End If
                Else
                    s.ActiveDirectoryTicket = Nothing
                End If
                ' The domain fields and ServerType are cleared on every call, whatever their
                ' values, so they never reach the message.
                s.ActiveDirectoryDomain = Nothing
                s.NtlmDomain = Nothing
                s.NdsTree = Nothing
                s.NdsContext = Nothing
                s.ServerType = Nothing
                s = Nothing

                ' Empty home-address and send-limit values become Nothing, the same way the
                ' log-out setting does.
                If Setting.AuthMode.EnableHomeAddress Is Nothing OrElse Setting.AuthMode.EnableHomeAddress = "" Then
                    Setting.AuthMode.EnableHomeAddress = Nothing
                End If
                If Setting.AuthMode.SendAddressLimit Is Nothing OrElse Setting.AuthMode.SendAddressLimit = "" Then
                    Setting.AuthMode.SendAddressLimit = Nothing
                End If

                ' auth setting request and reauth confirm
                If Not Setting.AuthMode.IsAuthenticationCash Then
                    ' Without authentication caching, the whole reconnect block is dropped. With
                    ' it, IntervalTime is kept only when ServerReconnect is exactly "Interval", so
                    ' any other mode, or a Nothing mode (compared as ""), drops the interval.
                    Setting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                Else
                    If (Setting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval") Then
                        Setting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                    End If
                End If

                ' 2011.03.14 PrintEasyAuthentication
                ' 2011.06.08 AuthDataSearch
                If Setting.AuthMode.AuthType = "DeviceAndServer" OrElse _
                   Setting.AuthMode.AuthType = "Server" Then

                    ' PrintEasyAuthentication
                    Dim pea As DataObjectV613.Device.UserAuth.Parameter.CPrintEasyAuthentication
                    ' Print-easy authentication and auth data search are kept only for
                    ' "DeviceAndServer" and "Server". For every other type, the Else branch drops
                    ' the print-easy server block and the entire AuthDataSearch object.
                    pea = Setting.PrintEasyAuthentication
                    ' A disabled feature loses its server block. An enabled one keeps it, but
                    ' empty address, attribute, LDAP password and domain values become Nothing,
                    ' and SslPortNo is dropped when SSL is off. LdapUser is checked for Nothing
                    ' before its fields are read.
                    If Not pea.IsEnable Then
                        pea.ServerSetting = Nothing
                    Else
                        Dim peas As DataObjectV613.Device.UserAuth.Parameter.CPrintEasyAuthServerSetting
                        peas = pea.ServerSetting
                        If String.IsNullOrEmpty(peas.ServerAddress) Then
                            peas.ServerAddress = Nothing
                        End If
                        If String.IsNullOrEmpty(peas.SearchAttribute) Then
                            peas.SearchAttribute = Nothing
                        End If
                        If Not peas.LdapUser Is Nothing Then
                            If String.IsNullOrEmpty(peas.LdapUser.Password) Then
                                peas.LdapUser.Password = Nothing
                            End If
                            If String.IsNullOrEmpty(peas.LdapUser.DomainName) Then
                                peas.LdapUser.DomainName = Nothing
                            End If
                        End If
                        If Not peas.IsSslOn Then
                            peas.SslPortNo = Nothing
                        End If
                        peas = Nothing
                    End If
                    pea = Nothing

                    ' AuthDataSearch
                    Dim ads As DataObjectV613.Device.UserAuth.Parameter.CAuthDataSearch
                    ads = Setting.AuthDataSearch
                    ' Both branches treat the card-write block the same way: UserName is always
                    ' cleared, while PriorityUserName and AlternateUserName are kept only when
                    ' card writing is enabled.
                    If Not ads.IsEnable Then
                        ads.ServerSetting = Nothing

                        Dim ciws As DataObjectV613.Device.UserAuth.Parameter.CCardInformationWriteSetting
                        ciws = ads.CardInformationWriteSetting
                        If Not ciws.IsEnable Then
                            Setting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                            Setting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                            Setting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                        Else
                            Setting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                        End If
                        ciws = Nothing
                    Else
                        Dim adss As DataObjectV613.Device.UserAuth.Parameter.CAuthDataSearchServerSetting
                        adss = ads.ServerSetting
                        If String.IsNullOrEmpty(adss.ServerAddress) Then
                            adss.ServerAddress = Nothing
                        End If
                        ' UserNameAttribute survives only when GetUserName equals "UserName"
                        ' exactly; the test is case-sensitive, and a Nothing result also drops the
                        ' attribute.
                        If Not "UserName".Equals(adss.GetUserName) Then
                            adss.UserNameAttribute = Nothing
                        End If
                        If String.IsNullOrEmpty(adss.SearchAttribute) Then
                            adss.SearchAttribute = Nothing
                        End If
                        If Not adss.LdapUser Is Nothing Then
                            If String.IsNullOrEmpty(adss.LdapUser.Password) Then
                                adss.LdapUser.Password = Nothing
                            End If
                            If String.IsNullOrEmpty(adss.LdapUser.DomainName) Then
                                adss.LdapUser.DomainName = Nothing
                            End If
                        End If
                        If Not adss.IsSslOn Then
                            adss.SslPortNo = Nothing
                        End If
                        adss = Nothing

                        Dim ciws As DataObjectV613.Device.UserAuth.Parameter.CCardInformationWriteSetting
                        ciws = ads.CardInformationWriteSetting
                        If Not ciws.IsEnable Then
                            Setting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                            Setting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                            Setting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                        Else
                            Setting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                        End If
                        ciws = Nothing

                    End If
                    ads = Nothing

                Else
                    ' request setting value
                    Setting.PrintEasyAuthentication.ServerSetting = Nothing
                    Setting.AuthDataSearch = Nothing
                End If

                ' A "MiddleServer" type loses DefaultAuthType here; the later type test also
                ' clears it for every type other than the two device-and-server types.
                If Setting.AuthMode.AuthType = "MiddleServer" Then
                    Setting.AuthMode.DefaultAuthType = Nothing
                End If

                ' These three fields are removed from every message, and OverWriteUserInfo is
                ' forced to "On" whatever the caller set.
                With Setting.AuthMode
                    ' not use above
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    ' Add 2014/09/08
                    .OverWriteUserInfo = "On"
                End With

                ' Unlike the earlier = comparisons, Equals is called on AuthType itself, so a
                ' Nothing AuthType throws here and the method returns an empty string. Only
                ' "DeviceAndServer" and "DeviceAndExtServer" keep DefaultAuthType.
                If Not Setting.AuthMode.AuthType.Equals("DeviceAndServer") AndAlso Not Setting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    Setting.AuthMode.DefaultAuthType = Nothing
                End If

                ' ExtServerAllocation is kept only for "DeviceAndExtServer".
                If Not Setting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    Setting.AuthMode.ExtServerAllocation = Nothing
                End If

                ' When strengthened authentication is off, the whole domain block is dropped. When
                ' it is on, each empty account, password, domain name or timeout becomes Nothing
                ' on its own.
                If Not Setting.StrengthenAuthSetting.IsEnable Then
                    Setting.StrengthenAuthSetting.DomainSetting = Nothing
                Else
                    If String.IsNullOrEmpty(Setting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount) Then
                        Setting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                    End If
                    If String.IsNullOrEmpty(Setting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword) Then
                        Setting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                    End If
                    If String.IsNullOrEmpty(Setting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName) Then
                        Setting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                    End If
                    If String.IsNullOrEmpty(Setting.StrengthenAuthSetting.DomainSetting.TimeOut) Then
                        Setting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                    End If
                End If

                ' The server group setting is normalized last, so its edits are part of what is
                ' serialized. Serialization then works on the fully pruned copy, and everything
                ' after it is text editing of the XML string.
                Call normalizeEmptyAuthServer(Setting.ServerGroupSetting)

                ' XML Serialze
                Dim msg As String = CXmlSerializeUtility.GetSerializedXml(Setting, GetType(DataObjectV613.Device.UserAuth.CAuthSetting), MessageNamespace)

                ' Add Array Size
                msg = appendArraySizeTag(msg, "ActiveDirectoryDomainInfo")
                ' Each appendArraySizeTag call takes the previous result, once per listed element
                ' name; AddressRange is handled separately at the end, after the namespace edits.
                msg = appendArraySizeTag(msg, "AuthenticationServerInfo")
                msg = appendArraySizeTag(msg, "ServerGroupInfo")
                msg = appendArraySizeTag(msg, "IccServerGroupInfo")
                msg = appendArraySizeTag(msg, "IccServerGroupServerInfo")
                msg = appendArraySizeTag(msg, "SimpleServerGroupInfo")
                msg = appendArraySizeTag(msg, "SimpleServerGroupServerInfo")

                ' Fix XML Seria
                msg = delTag(msg, "PublicUserSetting")
                ' These replacements are not XML-aware. Each one rewrites every occurrence of its
                ' text, in opening tags, closing tags and element content alike, so "EnableBox"
                ' inside a value would also become "Box". The PublicUserSetting element has
                ' already been passed to delTag.
                msg = msg.Replace("<AuthenticationServerInfoList />", "")
                msg = msg.Replace("<ActiveDirectoryDomain />", "")
                msg = msg.Replace("<AuthenticationWithPassword />", "")
                msg = msg.Replace("<EnablePrint />", "")
                ' Order matters: the empty "<EnablePrint />" is removed before "EnablePrint2" is
                ' shortened. "EnablePrintSend2" is untouched by this rename because it differs
                ' right after "EnablePrint".
                msg = msg.Replace("EnablePrint2", "Print")
                msg = msg.Replace("<EnableScan />", "")
                msg = msg.Replace("EnableScan2", "Scan")
                msg = msg.Replace("<EnablePrintSend />", "")
                msg = msg.Replace("EnablePrintSend2", "PrintSend")
                msg = msg.Replace("<EnableCopy />", "")
                msg = msg.Replace("EnableCopy2", "Copy")
                msg = msg.Replace("<EnableFaxSend />", "")
                msg = msg.Replace("EnableFaxSend2", "Fax")
                msg = msg.Replace("EnableBox", "Box")
                msg = msg.Replace("EnableScanToUsb", "ScanToUsb")
                msg = msg.Replace("EnableAddressManualInput", "AddressManualInput")
                msg = msg.Replace("EnableWebBrowser", "WebBrowser")
                msg = msg.Replace("EnableMobilePrint", "MobilePrint")
                msg = msg.Replace("EnableUsbRead", "UsbRead")
                ' 2014/09/08 Add
                msg = msg.Replace("EnableFileUpload", "FileUpload")
                msg = msg.Replace("EnableFileDownload", "FileDownload")
                msg = msg.Replace("<LdapUser />", "")
                ' 2014/09/09 Add
                msg = msg.Replace("<ExtServerAllocation />", "")
                ' 2014/09/08 Add
                msg = msg.Replace("<AuthCasheFunction />", "")
                msg = msg.Replace("<CounterManagement />", "")
                msg = msg.Replace("<CounterLimit />", "")
                ' 2014/09/09 ADD
                msg = msg.Replace("<OverWriteUserInfo />", "")
                ' 2014/09/09 ADD
                msg = msg.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                ' Only the Index, StartAddress and EndAddress start tags that carry
                ' xmlns="CommonMode" lose it. The AddressRange call below then runs on the already
                ' rewritten text.
                msg = msg.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                msg = msg.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")
                msg = appendArraySizeTag(msg, "AddressRange")

                ' the result
                Return msg

            Catch ex As Exception
                ' Every exception inside the Try ends here as an empty string, including a read
                ' through a Nothing sub-object above or one thrown from normalizeEmptyAuthServer.
                ' The empty string is the caller's only sign of failure.
                Return ""
            Finally
                If Not sr Is Nothing Then
                    sr.Close()
                End If
            End Try

        End Function

        ' 2014/09/17 ADD
        Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV613.Device.UserAuth.Parameter.CServerSetting)
            ' Does nothing when the server setting or its FunctionLimit is Nothing.
            If serverSetting Is Nothing Then
                Exit Sub
            End If
            If serverSetting.FunctionLimit Is Nothing Then
                Exit Sub
            End If

            Try
                ' The five functions are handled in the order Copy, Scan, PrintSend, FaxSend,
                ' Print. For each, the old Enable field is cleared, and the Enable*2 value "All"
                ' becomes "true" while "Off" becomes "false"; other values pass through unchanged.
                ' Equals is called on the value, so a Nothing value throws, the empty Catch
                ' swallows it, and the functions after it stay unconverted.
                With serverSetting.FunctionLimit
                    .EnableCopy = Nothing
                    If .EnableCopy2.Equals("All") Then
                        .EnableCopy2 = "true"
                    ElseIf .EnableCopy2.Equals("Off") Then
                        .EnableCopy2 = "false"
                    End If

                    .EnableScan = Nothing
                    If .EnableScan2.Equals("All") Then
                        .EnableScan2 = "true"
                    ElseIf .EnableScan2.Equals("Off") Then
                        .EnableScan2 = "false"
                    End If

                    .EnablePrintSend = Nothing
                    If .EnablePrintSend2.Equals("All") Then
                        .EnablePrintSend2 = "true"
                    ElseIf .EnablePrintSend2.Equals("Off") Then
                        .EnablePrintSend2 = "false"
                    End If

                    .EnableFaxSend = Nothing
                    If .EnableFaxSend2.Equals("All") Then
                        .EnableFaxSend2 = "true"
                    ElseIf .EnableFaxSend2.Equals("Off") Then
                        .EnableFaxSend2 = "false"
                    End If

                    .EnablePrint = Nothing
                    If .EnablePrint2.Equals("All") Then
                        .EnablePrint2 = "true"
                    ElseIf .EnablePrint2.Equals("Off") Then
                        .EnablePrint2 = "false"
                    End If
                End With

            Catch ex As Exception
            End Try

        End Sub
        ' 2014/09/17 ADD
        Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV613.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then
                Exit Sub
            End If
            If serverSetting.FunctionLimit Is Nothing Then
                Exit Sub
            End If

            Try
                Dim b As Boolean = False
                With serverSetting.FunctionLimit
                    ' This is the inverse mapping. Boolean.TryParse accepts "true" or "false" in
                    ' any letter case, with surrounding whitespace, giving "All" or "Off". Values
                    ' that do not parse, such as "All", are left as they are, and the old Enable
                    ' fields are not touched.
                    If Boolean.TryParse(.EnableCopy2, b) Then
                        If b Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableScan2, b) Then
                        If b Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrintSend2, b) Then
                        If b Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableFaxSend2, b) Then
                        If b Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrint2, b) Then
                        If b Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End If
                End With

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds the authentication server list in its original order so that each item carries
        ''' only what applies to it. The list is copied, the original is cleared, and every item
        ''' from the copy is edited and added back.
        ''' </summary>
        Private Overloads Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV613.Device.UserAuth.Parameter.CServerSetting)

            If serverSetting Is Nothing Then
                Exit Sub
            End If
            ' An empty ServerType becomes Nothing even when the list below is Nothing.
            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If

            If serverSetting.AuthenticationServerInfoList Is Nothing Then
                Exit Sub
            End If

            Dim auth As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim cloneAuthList As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList
            cloneAuthList = serverSetting.AuthenticationServerInfoList.Copy()

            serverSetting.AuthenticationServerInfoList.Clear()
            For Each info As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo In cloneAuthList
                'entry=1
                If info.IsEntryInfo Then
                    ' auth keeps a copy of the item before its three server-info fields are
                    ' cleared, so the one matching WhatIsMyServerType can be restored from it. A
                    ' type not named in the Select keeps all three as Nothing.
                    auth = info.Copy()

                    info.ActiveDirectoryInfo = Nothing
                    info.LdapServerInfo = Nothing
                    info.NtlmInfo = Nothing
                    Select Case (info.WhatIsMyServerType())
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            info.ActiveDirectoryInfo = auth.ActiveDirectoryInfo
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ldap
                            info.LdapServerInfo = auth.LdapServerInfo
                            ' A Nothing LdapServerInfo here throws out of this method to
                            ' GetAuthSettingMessage, which then returns an empty string.
                            With info.LdapServerInfo
                                ' Blank or whitespace-only values become Nothing.
                                If String.IsNullOrWhiteSpace(info.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(info.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(info.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            info.NtlmInfo = auth.NtlmInfo
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            info.NtlmInfo = auth.NtlmInfo
                    End Select
                    serverSetting.AuthenticationServerInfoList.Add(info)
                    'entry=0
                Else
                    ' A non-entry item keeps its place in the list, but Entry is forced to "false"
                    ' and its server details, name, type and edit flag are cleared.
                    auth = info.Copy()

                    info.Entry = "false"
                    info.ActiveDirectoryInfo = Nothing
                    info.LdapServerInfo = Nothing
                    info.NtlmInfo = Nothing
                    info.ServerName = Nothing
                    info.ServerType = Nothing
                    info.EditFlag = Nothing
                    serverSetting.AuthenticationServerInfoList.Add(info)
                End If
            Next
        End Sub

    End Class

End Namespace
