' Turns an authentication-settings object into the XML message string for a device.
' GetAuthSettingMessage works on a copy. It nulls each parameter that the chosen authentication
' type and flags make meaningless, has GetConvertToServerFunctionSetting rewrite function-limit
' values, and has normalizeEmptyAuthServer rebuild the authentication server list. It then
' serializes the copy through CXmlSerializeUtility and passes the XML text through
' appendArraySizeTag, delTag and a chain of literal string replacements that drop empty elements
' and rename tags. SetConvertToServerFunctionSetting maps the function-limit values back from
' "true"/"false" to "All"/"Off", and any exception while building the message yields an empty
' string.
Imports DRADEVIO.bt.psa.v4.Common

Namespace Utility
Partial Public Class CMessageUtility

#Region " Message API "
#Region " Device Generic "
    ''' ----------------------------------------------------------
    ''' <summary>
    '''     Create Authentication Setting message with encryption.
    ''' </summary>
    ''' <param name="AuthSetting">
    '''     Authentication Setting object.
    ''' </param>
    ''' <param name="MessageNamespace">
    '''     Message namespace.
    ''' </param>
    ''' <returns>
    '''     Message.
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------
    Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String, ByVal CanNoAuthPrintFilter As Boolean) As String
        ' The message is built in three stages that must stay in this order: prune the copied
        ' object, serialize it, then edit the XML text. The renamed elements in the text stage
        ' therefore carry values that were already converted on the object.
        Dim RetVal As String
        Dim sw As New System.IO.StringWriter
        ' Every assignment below targets the object returned by Copy, not the AuthSetting
        ' reference passed in.
        Dim tempAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting = AuthSetting.Copy()
        Try
            ' 端末にとって無効な openパラメータをNULL化
            If (String.Empty.Equals(tempAuthSetting.CommonMode.LogOutSetting)) Then
                tempAuthSetting.CommonMode.LogOutSetting = Nothing
            End If
            ' IPAddressRangeSettings survives only when CanNoAuthPrintFilter is True and
            ' IsNoAuthPrintOn is set, and even then the range list is dropped unless
            ' IsIPFilterAllow. Example: filter supported, no-auth print on and filter allow False
            ' keeps the settings object but nulls IPAddressRangeList.
            If (Not CanNoAuthPrintFilter) Then
                tempAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
            Else
                If (Not tempAuthSetting.CommonMode.IsNoAuthPrintOn) Then
                    tempAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    If (Not tempAuthSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow) Then
                        tempAuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                    End If
                End If
            End If
            ' With AuthType "None" and no assigned user (Nothing or length 0), AssignedAuthUser
            ' defaults to "0", so the field is not serialized empty.
            If tempAuthSetting.AuthMode.AuthType = "None" Then
                If (tempAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse tempAuthSetting.AuthMode.AssignedAuthUser.Length = 0) Then
                    tempAuthSetting.AuthMode.AssignedAuthUser = "0"
                End If
            End If

            ' Function-limit values are converted on the copy before serialization, because the
            ' Replace chain at the end renames the EnableXxx2 tags but never touches their values.
            GetConvertToServerFunctionSetting(tempAuthSetting.AuthMode.ServerSetting)
            ' 端末にとって無効な serverSettingパラメータをNULL化
            With tempAuthSetting.AuthMode.ServerSetting
                ' The ticket block is kept only for a reusable time that parses as an Int32 in
                ' 0..600 inclusive. In Visual Basic a Nothing string compares equal to "", so a
                ' missing value also drops it. Examples: "300" keeps the ticket, "601" and "-1"
                ' fail the range check, and "abc" fails TryParse; all three failing cases null
                ' ActiveDirectoryTicket.
                Dim reusableValue As Integer = 0
                If (.ActiveDirectoryTicket.ReusableTimeV2 = "") Then
                    .ActiveDirectoryTicket = Nothing
                Else
                    If (Int32.TryParse(.ActiveDirectoryTicket.ReusableTimeV2, reusableValue)) Then
                        If (Not (0 <= reusableValue AndAlso reusableValue <= 600)) Then
                            .ActiveDirectoryTicket = Nothing
                        End If
                    Else
                        .ActiveDirectoryTicket = Nothing
                    End If
                End If
                ' These five server fields are nulled unconditionally, whatever the authentication
                ' type.
                .ActiveDirectoryDomain = Nothing
                .NtlmDomain = Nothing
                .NdsTree = Nothing
                .NdsContext = Nothing
                .ServerType = Nothing

            End With
            ' 端末にとって無効な autClientパラメータをNULL化
            If (tempAuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse tempAuthSetting.AuthMode.EnableHomeAddress = "") Then
                tempAuthSetting.AuthMode.EnableHomeAddress = Nothing
            End If
            If (tempAuthSetting.AuthMode.EnableURLDestination Is Nothing OrElse tempAuthSetting.AuthMode.EnableURLDestination = "") Then
                tempAuthSetting.AuthMode.EnableURLDestination = Nothing
            End If
            If (tempAuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse tempAuthSetting.AuthMode.SendAddressLimit = "") Then
                tempAuthSetting.AuthMode.SendAddressLimit = Nothing
            End If
            ' Reconnect settings are kept only while IsAuthenticationCash is true. IntervalTime is
            ' kept only when ServerReconnect is exactly "Interval", and any other mode drops it.
            If (Not tempAuthSetting.AuthMode.IsAuthenticationCash) Then
                tempAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
            Else
                If (tempAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval") Then
                    tempAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                End If
            End If


            ' Print-easy and data-search server settings are kept only for the "DeviceAndServer"
            ' and "Server" types. Any other type nulls the print-easy server setting and removes
            ' AuthDataSearch entirely.
            If tempAuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse tempAuthSetting.AuthMode.AuthType = "Server" Then
                ' PrintEasyAuthentication 端末にとって無効な serverSettingパラメータをNULL化
                With tempAuthSetting.PrintEasyAuthentication
                    ' When print-easy authentication is disabled, its whole server setting is
                    ' dropped. When it is enabled, empty address, search attribute, LDAP password
                    ' and domain name are nulled, and the SSL port is dropped while SSL is off.
                    If (Not .IsEnable) Then
                        .ServerSetting = Nothing
                    Else
                        With .ServerSetting
                            If String.IsNullOrEmpty(.ServerAddress) Then
                                .ServerAddress = Nothing
                            End If
                            If String.IsNullOrEmpty(.SearchAttribute) Then
                                .SearchAttribute = Nothing
                            End If

                            ' LdapUser may be Nothing, so its fields are checked only when it
                            ' exists.
                            If .LdapUser IsNot Nothing Then
                                If String.IsNullOrEmpty(.LdapUser.Password) Then
                                    .LdapUser.Password = Nothing
                                End If
                                If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                    .LdapUser.DomainName = Nothing
                                End If
                            End If
                            If Not (.IsSslOn) Then
                                .SslPortNo = Nothing
                            End If
                        End With
                    End If
                End With
                ' AuthDataSearch
                With tempAuthSetting.AuthDataSearch
                    ' The card write user names follow one rule whether searching is enabled or
                    ' not. All five are nulled when card writing is disabled, and only UserName is
                    ' nulled when it is enabled, so UserName is never sent on this path.
                    If (Not .IsEnable) Then
                        .ServerSetting = Nothing
                        If (Not .CardInformationWriteSetting.IsEnable) Then
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server1UserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server2UserName = Nothing
                        Else
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                        End If
                    Else
                        With .ServerSetting
                            If String.IsNullOrEmpty(.ServerAddress) Then
                                .ServerAddress = Nothing
                            End If
                            ' UserNameAttribute is kept only when GetUserName returns exactly
                            ' "UserName", compared with case-sensitive ordinal Equals. Any other
                            ' value, including Nothing, drops it.
                            If (Not ("UserName").Equals(.GetUserName)) Then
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
                            If Not (.IsSslOn) Then
                                .SslPortNo = Nothing
                            End If
                        End With

                        If (Not .CardInformationWriteSetting.IsEnable) Then
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server1UserName = Nothing
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.Server2UserName = Nothing
                        Else
                            tempAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                        End If
                    End If
                End With
            Else
                tempAuthSetting.PrintEasyAuthentication.ServerSetting = Nothing
                tempAuthSetting.AuthDataSearch = Nothing
            End If

            ' For "MiddleServer", DefaultAuthType is dropped here. The check further down also
            ' drops it for every type other than "DeviceAndServer" and "DeviceAndExtServer".
            If (tempAuthSetting.AuthMode.AuthType = "MiddleServer") Then
                tempAuthSetting.AuthMode.DefaultAuthType = Nothing
            End If

            ' 認証モード>認証グループ設定・HDD認証データバックアップの出力を禁止
            With tempAuthSetting.AuthMode
                ' The authentication group and counter fields are always nulled, while
                ' OverWriteUserInfo is forced to "On" instead. Because it holds a value, it does
                ' not take the empty "<OverWriteUserInfo />" form that the Replace chain strips.
                .AuthCasheFunction = Nothing
                .CounterManagement = Nothing
                .CounterLimit = Nothing
                .OverWriteUserInfo = "On"
            End With
            ' DefaultAuthType survives only for "DeviceAndServer" and "DeviceAndExtServer", and
            ' ExtServerAllocation only for "DeviceAndExtServer". These checks call Equals on
            ' AuthType itself, so a Nothing AuthType ends in the Catch with an empty result.
            If (Not tempAuthSetting.AuthMode.AuthType.Equals("DeviceAndServer") _
                AndAlso Not tempAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer")) Then
                tempAuthSetting.AuthMode.DefaultAuthType = Nothing
            End If
            If (Not tempAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer")) Then
                tempAuthSetting.AuthMode.ExtServerAllocation = Nothing
            End If

            ' Domain settings are sent only when strengthened authentication is enabled, and then
            ' each empty domain field is nulled on its own.
            If Not (tempAuthSetting.StrengthenAuthSetting.IsEnable) Then
                tempAuthSetting.StrengthenAuthSetting.DomainSetting = Nothing
            Else
                If (String.IsNullOrEmpty(tempAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount)) Then
                    tempAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                End If
                If (String.IsNullOrEmpty(tempAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword)) Then
                    tempAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                End If
                If (String.IsNullOrEmpty(tempAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName)) Then
                    tempAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                End If
                If (String.IsNullOrEmpty(tempAuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut)) Then
                    tempAuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                End If
            End If

            ' 認証設定情報の認証サーバーグループをxml作成時に不要なタグを除去した状態に変換
            normalizeEmptyAuthServer(tempAuthSetting.ServerGroupSetting)

            ' The serialized XML goes through seven appendArraySizeTag calls, innermost first:
            ' ActiveDirectoryDomainInfo, AuthenticationServerInfo, ServerGroupInfo,
            ' IccServerGroupInfo, IccServerGroupServerInfo, SimpleServerGroupInfo,
            ' SimpleServerGroupServerInfo. It then goes through delTag with "PublicUserSetting",
            ' the Replace chain, and last appendArraySizeTag with "AddressRange". Each Replace is
            ' a plain case-sensitive substring replacement, so renames such as EnableCopy2 to Copy
            ' change both opening and closing tags. The three CommonMode replacements drop the
            ' xmlns attribute from Index, StartAddress and EndAddress.
            RetVal = appendArraySizeTag(delTag(
                                            appendArraySizeTag(        'SimpleServerGroupServerInfo
                                            appendArraySizeTag(        'SimpleServerGroupInfo
                                            appendArraySizeTag(        'IccServerGroupServerInfo
                                            appendArraySizeTag(        'IccServerGroupInfo
                                            appendArraySizeTag(        'ServerGroupInfo
                                            appendArraySizeTag(        'AuthenticationServerInfo
                                            appendArraySizeTag(CXmlSerializeUtility.GetSerializedXml(tempAuthSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting), MessageNamespace), "ActiveDirectoryDomainInfo"), "AuthenticationServerInfo"), "ServerGroupInfo"), "IccServerGroupInfo"), "IccServerGroupServerInfo"), "SimpleServerGroupInfo"), "SimpleServerGroupServerInfo"),
                                        "PublicUserSetting") _
                                            .Replace("<AuthenticationServerInfoList />", "") _
                                            .Replace("<ActiveDirectoryDomain />", "") _
                                            .Replace("<ActiveDirectoryDomainInfoList />", "") _
                                            .Replace("<AuthenticationWithPassword />", "") _
                                            .Replace("<EnablePrint />", "") _
                                            .Replace("EnablePrint2", "Print") _
                                            .Replace("<EnableScan />", "") _
                                            .Replace("EnableScan2", "Scan") _
                                            .Replace("<EnablePrintSend />", "") _
                                            .Replace("EnablePrintSend2", "PrintSend") _
                                            .Replace("<EnableCopy />", "") _
                                            .Replace("EnableCopy2", "Copy") _
                                            .Replace("<EnableFaxSend />", "") _
                                            .Replace("EnableFaxSend2", "Fax") _
                                            .Replace("<Server1UserName />", "") _
                                            .Replace("<Server2UserName />", "") _
                                            .Replace("EnableBox", "Box") _
                                            .Replace("EnableScanToUsb", "ScanToUsb") _
                                            .Replace("EnableAddressManualInput", "AddressManualInput") _
                                            .Replace("EnableWebBrowser", "WebBrowser") _
                                            .Replace("EnableUsbRead", "UsbRead") _
                                            .Replace("EnableFileUpload", "FileUpload") _
                                            .Replace("EnableFileDownload", "FileDownload") _
                                            .Replace("<LdapUser />", "") _
                                            .Replace("<ExtServerAllocation />", "") _
                                            .Replace("<AuthCasheFunction />", "") _
                                            .Replace("<CounterManagement />", "") _
                                            .Replace("<CounterLimit />", "") _
                                            .Replace("<OverWriteUserInfo />", "") _
                                            .Replace("<Index xmlns=""CommonMode"">", "<Index>") _
                                            .Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>") _
                                            .Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>"), "AddressRange")
        Catch ex As Exception
            ' Any exception from pruning, serialization or the text edits is swallowed, and the
            ' caller receives an empty string instead.
            RetVal = ""
        Finally
            ' The writer is closed on every path, including after an exception.
            If (Not sw Is Nothing) Then
                sw.Close()
            End If
        End Try

        Return RetVal
    End Function
    ''' <summary>
    ''' Rewrites the five function-limit values of a server setting as boolean text: "All" becomes
    ''' "true", "Off" becomes "false", and any other value is left as it is. The matching properties
    ''' without the 2 suffix are set to Nothing first. It returns at once when the setting or its
    ''' FunctionLimit is Nothing.
    ''' </summary>
    Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CServerSetting)
        If serverSetting Is Nothing OrElse serverSetting.FunctionLimit Is Nothing Then
            Return
        End If

        Try

            With serverSetting.FunctionLimit
                ' Equals is called on each value itself, so a Nothing value throws, and the empty
                ' Catch then ends the method silently with the fields after it unconverted.
                ' Example: EnableCopy2 "All" becomes "true", and the Replace chain later renames
                ' the EnableCopy2 tag text to Copy.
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
    ''' Reverses GetConvertToServerFunctionSetting. Each value that Boolean.TryParse accepts ("true"
    ''' or "false", case-insensitive, surrounding whitespace allowed) becomes "All" or "Off". Values
    ''' that fail to parse, including Nothing and "All"/"Off" themselves, are left unchanged. Unlike
    ''' the Get direction, it does not touch the properties without the 2 suffix.
    ''' </summary>
    Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CServerSetting)
        If serverSetting Is Nothing OrElse serverSetting.FunctionLimit Is Nothing Then
            Return
        End If

        Try

            ' convertTarget is reused across all five fields, but it is read only after a
            ' successful TryParse, so a value left from an earlier field is never applied.
            Dim convertTarget As Boolean = False
            With serverSetting.FunctionLimit
                If Boolean.TryParse(.EnableCopy2, convertTarget) Then
                    If convertTarget Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                    End If
                End If

                If Boolean.TryParse(.EnableScan2, convertTarget) Then
                    If convertTarget Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "Off"
                    End If
                End If

                If Boolean.TryParse(.EnablePrintSend2, convertTarget) Then
                    If convertTarget Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                End If

                If Boolean.TryParse(.EnableFaxSend2, convertTarget) Then
                    If convertTarget Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End If

                If Boolean.TryParse(.EnablePrint2, convertTarget) Then
                    If convertTarget Then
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
    ''' Prepares the authentication server list for serialization. An empty ServerType becomes
    ''' Nothing, then the list is emptied and rebuilt from a snapshot copy, so each entry is
    ''' re-added in its original order with only the sub-information that fits it. It returns early
    ''' when the setting or its list is Nothing.
    ''' </summary>
    Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CServerSetting)
        If serverSetting Is Nothing Then
            Exit Sub
        End If

        If String.Empty.Equals(serverSetting.ServerType) Then
            serverSetting.ServerType = Nothing
        End If

        ' ServerType is normalized before this check, so that happens even when there is no server
        ' list.
        If serverSetting.AuthenticationServerInfoList Is Nothing Then
            Exit Sub
        End If

        ' スナップショットと操作対象の認証サーバーリストを作成
        Dim authServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfoList _
            = serverSetting.AuthenticationServerInfoList.Copy()

        ' 操作対象の認証サーバーリストをクリア
        serverSetting.AuthenticationServerInfoList.Clear()

        ' 順番に認証サーバーをコピーしていく
        For Each authServerInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo _
            In authServerInfoList

            ' Entries that carry registered data keep only the info block matching
            ' WhatIsMyServerType. All three blocks are cleared, then the one for ActiveDirectory,
            ' Ldap or Ntlm is restored from the copy taken beforehand. A type matching none of the
            ' cases leaves all three Nothing.
            If authServerInfo.IsEntryInfo Then
                ' サーバータイプ毎に不要な情報を空にする
                Dim backupAuthServerInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo _
                    = authServerInfo.Copy()

                ' The backup is taken before these assignments, so the restored block is read from
                ' the copy and not from the fields just cleared.
                authServerInfo.ActiveDirectoryInfo = Nothing
                authServerInfo.LdapServerInfo = Nothing
                authServerInfo.NtlmInfo = Nothing

                Dim serverType As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.AuthServerType _
                    = authServerInfo.WhatIsMyServerType()

                Select Case serverType
                    Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        authServerInfo.ActiveDirectoryInfo = backupAuthServerInfo.ActiveDirectoryInfo

                    Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.AuthServerType.Ldap
                        authServerInfo.LdapServerInfo = backupAuthServerInfo.LdapServerInfo

                        With authServerInfo.LdapServerInfo
                            ' Whitespace-only values are set to Nothing.
                            If (String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.TimeOut)) Then
                                .TimeOut = Nothing
                            End If
                            If (String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.SslPortNo)) Then
                                .SslPortNo = Nothing
                            End If
                            If (String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.PortNo)) Then
                                .PortNo = Nothing
                            End If
                        End With

                    Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.AuthServerType.Ntlm
                        authServerInfo.NtlmInfo = backupAuthServerInfo.NtlmInfo

                    Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.AuthServerType.Ldap
                        authServerInfo.NtlmInfo = backupAuthServerInfo.NtlmInfo

                End Select
                ' Every snapshot entry is added back exactly once, so the rebuilt list keeps the
                ' snapshot's count and order.
                serverSetting.AuthenticationServerInfoList.Add(authServerInfo)
            Else
                ' 空の中間サーバー情報の場合
                Dim backupAuthServerInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo _
                     = authServerInfo.Copy()

                ' An entry without registered data is kept as a placeholder. It is marked Entry
                ' "false" with EditFlag Registered and stripped of name, type and all three info
                ' blocks.
                authServerInfo.Entry = "false"
                authServerInfo.ActiveDirectoryInfo = Nothing
                authServerInfo.LdapServerInfo = Nothing
                authServerInfo.NtlmInfo = Nothing
                authServerInfo.ServerName = Nothing
                authServerInfo.ServerType = Nothing
                authServerInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                serverSetting.AuthenticationServerInfoList.Add(authServerInfo)
            End If
        Next
    End Sub
#End Region
#End Region

End Class
End Namespace
