' Turns a user-authentication setting into XML message text. GetAuthSettingMessage first prunes a
' copy of the setting, clearing to Nothing the blank strings and every block that does not apply
' to the chosen AuthType or to a disabled feature. It then serializes the copy with the caller's
' namespace and renames or strips elements by plain text replacement. Before serialization it
' calls GetConvertToServerFunctionSetting, which turns five function-limit values from "All"/"Off"
' into "true"/"false", and normalizeEmptyAuthServer, which keeps only the matching server details
' for registered entries and blanks the rest. SetConvertToServerFunctionSetting maps the same five
' values back from boolean text to "All"/"Off", and an exception raised after the copy is made
' turns the message into an empty string.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' ユーザー認証設定をXML文字列に変換する。
        ''' </summary>
        ''' <param name="AuthSetting">ユーザー認証設定</param>
        ''' <remarks>
        ''' 不要な項目を削除した上でXMLを作成します。<br/>
        ''' NoAuthPrintFilterの有効/無効状態に応じて<br/>
        ''' IPAddressRangeSettingsを削除・更新する。
        ''' </remarks>
        Public Overloads Shared Function GetAuthSettingMessage(ByVal AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String, ByVal CanNoAuthPrintFilter As Boolean) As String

            Dim rtnStr As String
            Using sw As New System.IO.StringWriter
                Dim wkSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting

                ' All later steps change the object returned by Copy rather than AuthSetting. Copy
                ' sits before the Try, so an exception it raises reaches the caller instead of
                ' producing an empty string.
                wkSetting = AuthSetting.Copy
                Try

                    ' String.Empty.Equals matches only an exact empty string, so a LogOutSetting
                    ' that is already Nothing or holds spaces is left as it is.
                    If String.Empty.Equals(wkSetting.CommonMode.LogOutSetting) Then
                        wkSetting.CommonMode.LogOutSetting = Nothing
                    End If

                    ' IPAddressRangeSettings survives only when the caller allows the filter and
                    ' IsNoAuthPrintOn is True, and even then IsIPFilterAllow False drops the
                    ' address list. For example, CanNoAuthPrintFilter True, IsNoAuthPrintOn True
                    ' and IsIPFilterAllow False keep the settings block without
                    ' IPAddressRangeList.
                    If CanNoAuthPrintFilter = False Then
                        wkSetting.CommonMode.IPAddressRangeSettings = Nothing
                    Else
                        If wkSetting.CommonMode.IsNoAuthPrintOn = False Then
                            wkSetting.CommonMode.IPAddressRangeSettings = Nothing
                        Else
                            If wkSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow = False Then
                                wkSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                            End If
                        End If
                    End If

                    ' For AuthType "None", an assigned user that is Nothing or empty is sent as
                    ' "0". A non-empty value passes through unchanged, and other auth types never
                    ' get this default.
                    If wkSetting.AuthMode.AuthType = "None" Then
                        If wkSetting.AuthMode.AssignedAuthUser Is Nothing OrElse wkSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                            wkSetting.AuthMode.AssignedAuthUser = "0"
                        End If
                    End If

                    '機能制限を旧機能制限へ切り替え
                    GetConvertToServerFunctionSetting(wkSetting.AuthMode.ServerSetting)

                    With wkSetting.AuthMode.ServerSetting
                        'チケット利用可能日数を補正
                        Dim iTime As Integer = 0
                        ' VB's = treats Nothing as equal to "", so a missing ReusableTimeV2 also
                        ' removes the ticket block here.
                        If (.ActiveDirectoryTicket.ReusableTimeV2 = "") Then
                            .ActiveDirectoryTicket = Nothing
                        ElseIf Integer.TryParse(.ActiveDirectoryTicket.ReusableTimeV2, iTime) Then
                            ' The ticket is kept only for whole numbers from 0 to 600 inclusive:
                            ' "600" stays, while "601" or "-1" drop it here. Non-integer text such
                            ' as "1.5" fails TryParse and drops it in the Else.
                            If (0 > iTime OrElse iTime > 600) Then
                                .ActiveDirectoryTicket = Nothing
                            End If
                        Else
                            .ActiveDirectoryTicket = Nothing
                        End If

                        ' These five members are cleared whatever their values, so this method
                        ' never serializes any of them.
                        .ActiveDirectoryDomain = Nothing
                        .NtlmDomain = Nothing
                        .NdsTree = Nothing
                        .NdsContext = Nothing
                        .ServerType = Nothing
                    End With

                    ' Only Nothing or "" count as blank in these three checks, so a value made of
                    ' spaces is kept.
                    If wkSetting.AuthMode.EnableHomeAddress Is Nothing OrElse wkSetting.AuthMode.EnableHomeAddress = "" Then
                        wkSetting.AuthMode.EnableHomeAddress = Nothing
                    End If
                    If wkSetting.AuthMode.EnableURLDestination Is Nothing OrElse wkSetting.AuthMode.EnableURLDestination = "" Then
                        wkSetting.AuthMode.EnableURLDestination = Nothing
                    End If
                    If wkSetting.AuthMode.SendAddressLimit Is Nothing OrElse wkSetting.AuthMode.SendAddressLimit = "" Then
                        wkSetting.AuthMode.SendAddressLimit = Nothing
                    End If

                    ''キャッシュ設定が無効であれば、認証サーバー再接続間隔を空に
                    If Not wkSetting.AuthMode.IsAuthenticationCash Then
                        ' With the authentication cache off, the whole reconnect setting is
                        ' dropped, not just its interval.
                        wkSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                    Else
                        ' With the cache on, IntervalTime is kept only when ServerReconnect is
                        ' exactly "Interval". Any other mode keeps the mode but loses the
                        ' interval.
                        If Not wkSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect = "Interval" Then
                            wkSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                        End If
                    End If

                    '認証方式がサーバー認証を含む場合
                    If (wkSetting.AuthMode.AuthType = "DeviceAndServer" OrElse _
                        wkSetting.AuthMode.AuthType = "Server") Then

                        'PrintEasyAuthentication
                        With wkSetting.PrintEasyAuthentication
                            ' Only AuthType "DeviceAndServer" or "Server" reaches this block. A
                            ' disabled PrintEasyAuthentication loses its ServerSetting, while an
                            ' enabled one has each blank member cleared one by one.
                            If Not .IsEnable Then
                                .ServerSetting = Nothing
                            Else
                                With .ServerSetting
                                    ' IsNullOrEmpty does not treat whitespace as empty, so " "
                                    ' stays as a server address or search attribute.
                                    If String.IsNullOrEmpty(.ServerAddress) Then
                                        .ServerAddress = Nothing
                                    End If
                                    If String.IsNullOrEmpty(.SearchAttribute) Then
                                        .SearchAttribute = Nothing
                                    End If
                                    ' The LdapUser block itself is kept even when both its
                                    ' password and its domain are cleared. Any "<LdapUser />" text
                                    ' in the output is removed later by the text replacements.
                                    If .LdapUser IsNot Nothing Then
                                        If String.IsNullOrEmpty(.LdapUser.Password) Then
                                            .LdapUser.Password = Nothing
                                        End If
                                        If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                            .LdapUser.DomainName = Nothing
                                        End If
                                    End If
                                    ' SslPortNo is cleared whenever IsSslOn is False, so a port is
                                    ' sent only together with SSL.
                                    If Not .IsSslOn Then
                                        .SslPortNo = Nothing
                                    End If
                                End With
                            End If
                        End With

                        '認証以降時に補足情報として利用されるLDAP参照情報
                        With wkSetting.AuthDataSearch
                            ' A disabled AuthDataSearch drops its ServerSetting, but its
                            ' CardInformationWriteSetting is still pruned below exactly as in the
                            ' enabled branch.
                            If Not .IsEnable Then
                                .ServerSetting = Nothing

                                With .CardInformationWriteSetting
                                    ' UserName is cleared in both branches. PriorityUserName and
                                    ' AlternateUserName survive only while card information
                                    ' writing is enabled.
                                    If Not .IsEnable Then
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                    Else
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    End If
                                End With
                            Else
                                ' This applies the same pruning as PrintEasyAuthentication's
                                ' server setting, plus the UserNameAttribute check.
                                With .ServerSetting
                                    If String.IsNullOrEmpty(.ServerAddress) Then
                                        .ServerAddress = Nothing
                                    End If
                                    ' UserNameAttribute is kept only when GetUserName equals
                                    ' "UserName" exactly under String.Equals. A GetUserName of
                                    ' Nothing or "username" drops it.
                                    If Not "UserName".Equals(.GetUserName) Then
                                        .UserNameAttribute = Nothing
                                    End If
                                    If String.IsNullOrEmpty(.SearchAttribute) Then
                                        .SearchAttribute = Nothing
                                    End If
                                    If .LdapUser IsNot Nothing Then
                                        If String.IsNullOrEmpty(.LdapUser.Password) Then
                                            .LdapUser.Password = Nothing
                                        End If
                                        If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                            .LdapUser.DomainName = Nothing
                                        End If
                                    End If
                                    If Not .IsSslOn Then
                                        .SslPortNo = Nothing
                                    End If
                                End With

                                With .CardInformationWriteSetting
                                    If Not .IsEnable Then
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                    Else
                                        wkSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    End If
                                End With
                            End If
                        End With
                    Else
                        'PrintEasyAuthentication,AuthDataSearchを削除
                        wkSetting.PrintEasyAuthentication.ServerSetting = Nothing
                        ' For every other AuthType, only the server part of
                        ' PrintEasyAuthentication is cleared, while AuthDataSearch is removed as a
                        ' whole object.
                        wkSetting.AuthDataSearch = Nothing

                    End If

                    ' "MiddleServer" is also outside the two types tested below, so
                    ' DefaultAuthType is cleared for it by either check.
                    If wkSetting.AuthMode.AuthType = "MiddleServer" Then
                        wkSetting.AuthMode.DefaultAuthType = Nothing
                    End If

                    '旧仕様の項目を削除
                    With wkSetting.AuthMode
                        ' The legacy cache and counter items are always dropped, and
                        ' OverWriteUserInfo is forced to "On" whatever the input held.
                        .AuthCasheFunction = Nothing
                        .CounterManagement = Nothing
                        .CounterLimit = Nothing
                        .OverWriteUserInfo = "On"
                    End With

                    'DefaultAuthType
                    If Not wkSetting.AuthMode.AuthType.Equals("DeviceAndServer") AndAlso Not wkSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                        ' DefaultAuthType survives only for "DeviceAndServer" and
                        ' "DeviceAndExtServer". Unlike the = comparisons above, AuthType.Equals is
                        ' an instance call, so a Nothing AuthType raises here and the Catch turns
                        ' the whole message into "".
                        wkSetting.AuthMode.DefaultAuthType = Nothing
                    End If

                    '認証方式が「装置＋外部サーバー」以外の場合ExtServerAllocationを削除
                    If Not wkSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                        ' ExtServerAllocation is kept only for "DeviceAndExtServer", and any
                        ' "<ExtServerAllocation />" text is also stripped after serialization.
                        wkSetting.AuthMode.ExtServerAllocation = Nothing
                    End If

                    '追加認証設定が無効の場合、認証フェース強化設定を削除
                    If Not wkSetting.StrengthenAuthSetting.IsEnable Then
                        wkSetting.StrengthenAuthSetting.DomainSetting = Nothing
                    Else
                        '追加認証設定が有効の場合、認証フェース強化設定のドメイン情報をチェック
                        '有効でなければ、入力値を削除
                        If String.IsNullOrEmpty(wkSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount) Then
                            ' Blank here means Nothing or empty, so account, password, domain or
                            ' timeout values made of spaces are sent as they are.
                            wkSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                        End If
                        If String.IsNullOrEmpty(wkSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword) Then
                            wkSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                        End If
                        If String.IsNullOrEmpty(wkSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName) Then
                            wkSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                        End If
                        If String.IsNullOrEmpty(wkSetting.StrengthenAuthSetting.DomainSetting.TimeOut) Then
                            wkSetting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                        End If
                    End If

                    '未選択の認証サーバー情報を整理する
                    normalizeEmptyAuthServer(wkSetting.ServerGroupSetting)

                    ' The pruned copy is serialized as CAuthSetting with MessageNamespace.
                    ' Everything after this works on the XML text, not on the object.
                    rtnStr = CXmlSerializeUtility.GetSerializedXml(wkSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting), MessageNamespace)

                    ' Each call runs the whole XML text through appendArraySizeTag with one
                    ' element name. The results chain, so each later call sees the edits of the
                    ' earlier ones.
                    rtnStr = appendArraySizeTag(rtnStr, "ActiveDirectoryDomainInfo")
                    rtnStr = appendArraySizeTag(rtnStr, "AuthenticationServerInfo")
                    rtnStr = appendArraySizeTag(rtnStr, "ServerGroupInfo")
                    rtnStr = appendArraySizeTag(rtnStr, "IccServerGroupInfo")
                    rtnStr = appendArraySizeTag(rtnStr, "IccServerGroupServerInfo")
                    rtnStr = appendArraySizeTag(rtnStr, "SimpleServerGroupInfo")
                    rtnStr = appendArraySizeTag(rtnStr, "SimpleServerGroupServerInfo")

                    rtnStr = delTag(rtnStr, "PublicUserSetting")

                    ' These are plain substring replacements over the whole text, not XML edits.
                    ' An empty element is removed only when written exactly as "<Name />", and a
                    ' rename hits every occurrence, including both start and end tags.
                    rtnStr = rtnStr.Replace("<AuthenticationServerInfoList />", "")
                    rtnStr = rtnStr.Replace("<ActiveDirectoryDomain />", "")
                    rtnStr = rtnStr.Replace("<AuthenticationWithPassword />", "")
                    rtnStr = rtnStr.Replace("<EnablePrint />", "")
                    ' In each pair, removal runs first and the rename second. The legacy element
                    ' cleared in GetConvertToServerFunctionSetting is deleted when empty, and its
                    ' "2" counterpart takes the short name, so <EnablePrint2>true</EnablePrint2>
                    ' becomes <Print>true</Print>.
                    rtnStr = rtnStr.Replace("EnablePrint2", "Print")
                    rtnStr = rtnStr.Replace("<EnableScan />", "")
                    rtnStr = rtnStr.Replace("EnableScan2", "Scan")
                    rtnStr = rtnStr.Replace("<EnablePrintSend />", "")
                    rtnStr = rtnStr.Replace("EnablePrintSend2", "PrintSend")
                    rtnStr = rtnStr.Replace("<EnableCopy />", "")
                    rtnStr = rtnStr.Replace("EnableCopy2", "Copy")
                    rtnStr = rtnStr.Replace("<EnableFaxSend />", "")
                    rtnStr = rtnStr.Replace("EnableFaxSend2", "Fax")
                    ' Because matching is by substring, "EnableBox" also renames any longer name
                    ' or value that contains it.
                    rtnStr = rtnStr.Replace("EnableBox", "Box")
                    rtnStr = rtnStr.Replace("EnableScanToUsb", "ScanToUsb")
                    rtnStr = rtnStr.Replace("EnableAddressManualInput", "AddressManualInput")
                    rtnStr = rtnStr.Replace("EnableWebBrowser", "WebBrowser")
                    rtnStr = rtnStr.Replace("EnableMobilePrint", "MobilePrint")
                    rtnStr = rtnStr.Replace("EnableUsbRead", "UsbRead")
                    rtnStr = rtnStr.Replace("EnableFileUpload", "FileUpload")
                    rtnStr = rtnStr.Replace("EnableFileDownload", "FileDownload")
                    rtnStr = rtnStr.Replace("<LdapUser />", "")
                    rtnStr = rtnStr.Replace("<ExtServerAllocation />", "")
                    rtnStr = rtnStr.Replace("<AuthCasheFunction />", "")
                    rtnStr = rtnStr.Replace("<CounterManagement />", "")
                    rtnStr = rtnStr.Replace("<CounterLimit />", "")
                    rtnStr = rtnStr.Replace("<OverWriteUserInfo />", "")

                    ' Index, StartAddress and EndAddress lose their xmlns="CommonMode" attribute
                    ' only when the start tag matches this text exactly. AddressRange then goes
                    ' through appendArraySizeTag last, after these edits.
                    rtnStr = rtnStr.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                    rtnStr = rtnStr.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                    rtnStr = rtnStr.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")
                    rtnStr = appendArraySizeTag(rtnStr, "AddressRange")

                    Return rtnStr
                Catch ex As Exception
                    ' An empty string is the only failure signal, and the exception itself is
                    ' discarded.
                    Return ""
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Leaves serverSetting untouched when it or its FunctionLimit is Nothing. Otherwise it
        ''' converts five pairs in the order Copy, Scan, PrintSend, FaxSend, Print.
        ''' </summary>
        Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then
                Exit Sub
            End If

            If serverSetting.FunctionLimit Is Nothing Then
                Exit Sub
            End If

            ' Each pair clears the legacy EnableX member and maps EnableX2 from "All" to "true"
            ' and from "Off" to "false", while any other value passes through. EnableX2.Equals is
            ' an instance call, so a Nothing EnableX2 ends the run in the empty Catch. For
            ' example, with EnableScan2 Nothing, Copy is converted and EnableScan cleared, but
            ' PrintSend, FaxSend and Print stay unchanged.
            Try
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

        ''' <summary>
        ''' Maps the same five EnableX2 values back from boolean text to "All"/"Off". It does not
        ''' restore the legacy EnableX members cleared by GetConvertToServerFunctionSetting.
        ''' </summary>
        Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then
                Exit Sub
            End If

            If serverSetting.FunctionLimit Is Nothing Then
                Exit Sub
            End If

            Try
                ' flag is shared by all five fields, and each TryParse overwrites it before it is
                ' read, so no value carries from one field to the next.
                Dim flag As Boolean = False
                With serverSetting.FunctionLimit
                    ' Boolean.TryParse accepts "true" or "false" in any letter case and with
                    ' surrounding spaces, so "True" becomes "All". Values it rejects, such as
                    ' "All" or Nothing, are left as they are, so a second run changes nothing.
                    If Boolean.TryParse(.EnableCopy2, flag) Then
                        If flag Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableScan2, flag) Then
                        If flag Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrintSend2, flag) Then
                        If flag Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableFaxSend2, flag) Then
                        If flag Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrint2, flag) Then
                        If flag Then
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
        ''' Receives the server group setting, clears an empty ServerType and rebuilds
        ''' AuthenticationServerInfoList in place, keeping every entry in its original order.
        ''' </summary>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CServerSetting)

            If serverSetting Is Nothing Then
                Exit Sub
            End If

            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If

            If serverSetting.AuthenticationServerInfoList Is Nothing Then
                Exit Sub
            End If

            Dim backup As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' The loop reads from the copy, so the original list can be cleared and refilled
            ' without changing the collection being enumerated. The entries added back come from
            ' the copy.
            Dim halfBackupedList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
            serverSetting.AuthenticationServerInfoList.Clear()
            For Each one As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo In halfBackupedList

                ' A registered entry keeps only the detail block that matches WhatIsMyServerType.
                ' A type outside the four cases ends with all three blocks set to Nothing.
                If one.IsEntryInfo Then
                    ' backup holds the detail blocks so that the matching one can be put back
                    ' after all three are cleared.
                    backup = one.Copy
                    one.ActiveDirectoryInfo = Nothing
                    one.LdapServerInfo = Nothing
                    one.NtlmInfo = Nothing
                    Select Case one.WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            one.ActiveDirectoryInfo = backup.ActiveDirectoryInfo
                        Case CEnumDefine.AuthServerType.LDAP
                            one.LdapServerInfo = backup.LdapServerInfo
                            ' The LDAP case is the only one whose restored block is pruned
                            ' further.
                            With one.LdapServerInfo
                                ' Nothing, blank or whitespace-only values become Nothing.
                                If String.IsNullOrWhiteSpace(one.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(one.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(one.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        ' NTLM and Ntlmv2 both restore the same NtlmInfo block.
                        Case CEnumDefine.AuthServerType.NTLM
                            one.NtlmInfo = backup.NtlmInfo
                        Case CEnumDefine.AuthServerType.Ntlmv2
                            one.NtlmInfo = backup.NtlmInfo
                    End Select
                    serverSetting.AuthenticationServerInfoList.Add(one)
                Else
                    backup = one.Copy
                    ' An unregistered entry stays in the list as a placeholder: Entry becomes
                    ' "false", its name, type and all detail blocks are cleared, and EditFlag is
                    ' set to NotRegistered.
                    one.Entry = "false"
                    one.ActiveDirectoryInfo = Nothing
                    one.LdapServerInfo = Nothing
                    one.NtlmInfo = Nothing
                    one.ServerName = Nothing
                    one.ServerType = Nothing
                    one.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    serverSetting.AuthenticationServerInfoList.Add(one)
                End If

            Next
        End Sub

    End Class

End Namespace
