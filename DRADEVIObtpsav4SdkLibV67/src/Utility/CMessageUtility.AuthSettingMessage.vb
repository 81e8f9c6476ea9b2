' Builds XML message strings from an authentication settings object and a reference licence
' settings object. GetAuthSettingMessage prunes a copy of the authentication settings, setting
' empty or inapplicable values to Nothing according to the auth type and the various enable flags.
' Along the way it calls GetConvertToServerFunctionSetting to rewrite function-limit values and
' normalizeEmptyAuthServer to rebuild the server list. It then serializes the copy and edits the
' XML text: appendArraySizeTag adds element counts, empty self-closing tags are removed and
' Enable* tags are renamed. SetConvertToServerFunctionSetting maps values the opposite way to
' GetConvertToServerFunctionSetting, while GetReferLicenceSettingMessage assembles its XML
' directly from string templates.
Imports System.Security.Cryptography
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Finisher.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Finisher.ws
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.FixedForm.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Network.wlan
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Network.wlan.psk
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.ProductLimitSet
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.ProductLimitSet.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Copy
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Copy.PrintingArea
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Fax.Send.LineAuthKeySetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Copy.Reduce
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Connection.OpenMulti
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.FixedForm.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Finisher.wsf
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Network.wlan.Adhoc

Imports DRADEVIO.bt.psa.v4.DataObjectV67

Imports System.Xml

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' Generate Message(str type) as AuthSetting Resource 
    ''' </summary>
    Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String, ByVal CanNoAuthPrintFilter As Boolean) As String
        Dim strWriter As New System.IO.StringWriter
        ' All pruning below writes to the object returned by Copy, and the incoming AuthSetting is
        ' only read again at the card-write checks; a Nothing AuthSetting throws here, outside the
        ' Try, so that exception reaches the caller instead of producing "".
        Dim workingAuthSetting As DataObjectV67.Device.UserAuth.CAuthSetting = AuthSetting.Copy
        Try
            ' Only an exactly empty LogOutSetting is cleared; a Nothing value already matches, and
            ' whitespace is kept.
            If String.Empty.Equals(workingAuthSetting.CommonMode.LogOutSetting) Then
                workingAuthSetting.CommonMode.LogOutSetting = Nothing
            End If


            ' IP range settings survive only when the caller allows no-auth print filtering and
            ' no-auth print is on; if both hold but IP filtering is not allowed, the container
            ' stays but its range list is dropped. IsNoAuthPrintOn is not read when
            ' CanNoAuthPrintFilter is False.
            If Not CanNoAuthPrintFilter Then
                workingAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
            ElseIf Not workingAuthSetting.CommonMode.IsNoAuthPrintOn Then
                workingAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
            ElseIf Not workingAuthSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow Then
                workingAuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
            End If

            ' VB string "=" treats Nothing as "", so a Nothing AuthType does not match "None"
            ' here, and for "None" a missing or empty AssignedAuthUser defaults to "0".
            If workingAuthSetting.AuthMode.AuthType = "None" Then
                If workingAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse
                    workingAuthSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                    workingAuthSetting.AuthMode.AssignedAuthUser = "0"
                End If
            End If


            ' Must run before serialization, because the later text replacements that rename
            ' EnableCopy2 and the like to Copy and the like expect the "true"/"false" values this
            ' produces.
            GetConvertToServerFunctionSetting(workingAuthSetting.AuthMode.ServerSetting)

            With workingAuthSetting.AuthMode.ServerSetting
                Dim reBoxTimeCount As Integer = 0
                ' The ticket is kept only when ReusableTimeV2 parses as an integer from 0 to 600
                ' inclusive: "600" keeps it, while "601", "-1", "abc", "" or Nothing (equal to ""
                ' under VB comparison) drop the whole ActiveDirectoryTicket.
                If .ActiveDirectoryTicket.ReusableTimeV2 = "" Then
                    .ActiveDirectoryTicket = Nothing
                ElseIf Integer.TryParse(.ActiveDirectoryTicket.ReusableTimeV2, reBoxTimeCount) Then
                    If reBoxTimeCount < 0 OrElse reBoxTimeCount > 600 Then
                        .ActiveDirectoryTicket = Nothing
                    End If
                Else
                    .ActiveDirectoryTicket = Nothing
                End If

                ' These five fields are cleared whatever their values, so the ServerType check in
                ' normalizeEmptyAuthServer always sees Nothing for this setting.
                .ActiveDirectoryDomain = Nothing
                .NtlmDomain = Nothing
                .NdsTree = Nothing
                .NdsContext = Nothing
                .ServerType = Nothing
            End With
            ' Maps "" to Nothing; a Nothing value is simply reassigned, so the net effect is that
            ' only non-empty values remain.
            If workingAuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse _
                workingAuthSetting.AuthMode.EnableHomeAddress = "" Then
                workingAuthSetting.AuthMode.EnableHomeAddress = Nothing
            End If

            If workingAuthSetting.AuthMode.EnableURLDestination Is Nothing OrElse _
                workingAuthSetting.AuthMode.EnableURLDestination = "" Then
                workingAuthSetting.AuthMode.EnableURLDestination = Nothing
            End If

            If workingAuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse _
                workingAuthSetting.AuthMode.SendAddressLimit = "" Then
                workingAuthSetting.AuthMode.SendAddressLimit = Nothing
            End If

            ' Reconnect settings are kept only when the authentication cache is on, and
            ' IntervalTime only when the reconnect mode is exactly "Interval"; with the cache on,
            ' a Nothing ServerReconnectSetting throws and the method returns "".
            If workingAuthSetting.AuthMode.IsAuthenticationCash = False Then
                workingAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
            ElseIf workingAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval" Then
                workingAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
            End If


            ' Only the server-based auth types keep PrintEasy and AuthDataSearch data; every other
            ' type takes the Else branch, which drops them.
            If workingAuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse
               workingAuthSetting.AuthMode.AuthType = "Server" Then
                'PrintEasyAuthentication
                With workingAuthSetting.PrintEasyAuthentication
                    ' A disabled PrintEasy entry loses both its main and alternative server
                    ' settings, so nothing below is examined for it.
                    If Not .IsEnable Then
                        .ServerSetting = Nothing
                        .AlternativeServerSetting = Nothing
                    Else
                        ''PrintEasy server setting 
                        With .ServerSetting
                            ' Empty address and search attribute become Nothing instead of being
                            ' sent as empty values.
                            If String.IsNullOrEmpty(.ServerAddress) Then
                                .ServerAddress = Nothing
                            End If

                            If String.IsNullOrEmpty(.SearchAttribute) Then
                                .SearchAttribute = Nothing
                            End If

                            ' LdapUser is optional, so it is tested before its password and domain
                            ' are normalized.
                            If Not .LdapUser Is Nothing Then
                                If String.IsNullOrEmpty(.LdapUser.Password) Then
                                    .LdapUser.Password = Nothing
                                End If
                                If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                    .LdapUser.DomainName = Nothing
                                End If
                            End If

                            ' The SSL port is only meaningful with SSL on and is dropped
                            ' otherwise.
                            If Not .IsSslOn Then
                                .SslPortNo = Nothing
                            End If
                        End With


                        ''PrintEasy alternative server setting
                        With .AlternativeServerSetting
                            ' A disabled alternative server loses its Detail; an enabled one keeps
                            ' it, and only its LdapUser blanks are cleared, with Detail,
                            ' ServerSetting and LdapUser each skipped when Nothing.
                            If Not .IsEnable Then
                                workingAuthSetting.PrintEasyAuthentication.AlternativeServerSetting.Detail = Nothing
                            ElseIf Not .Detail Is Nothing Then
                                With .Detail
                                    If Not .ServerSetting Is Nothing Then
                                        With .ServerSetting

                                            If Not .LdapUser Is Nothing Then
                                                If String.IsNullOrEmpty(.LdapUser.Password) Then
                                                    .LdapUser.Password = Nothing
                                                End If
                                                If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                                    .LdapUser.DomainName = Nothing
                                                End If
                                            End If

                                        End With
                                    End If
                                End With
                            End If
                        End With
                    End If
                End With

                ' AuthDataSearch
                With workingAuthSetting.AuthDataSearch
                    ' With AuthDataSearch disabled the server settings go, but
                    ' CardInformationWriteSetting is still pruned by the same rules as in the
                    ' enabled branch.
                    If Not .IsEnable Then
                        .ServerSetting = Nothing
                        .AlternativeServerSetting = Nothing
                        ' Disabled card writing drops all three names; when enabled, an enabled
                        ' alternative server keeps PriorityUserName and AlternateUserName and
                        ' drops UserName, otherwise only UserName is kept.
                        With .CardInformationWriteSetting
                            If Not .IsEnable Then
                                workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                            Else
                                ' Reads the original AuthSetting because the working copy's
                                ' AlternativeServerSetting was just set to Nothing, and reading
                                ' IsEnable through it would throw and make the method return "".
                                If AuthSetting.AuthDataSearch.AlternativeServerSetting.IsEnable Then
                                    workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                Else
                                    workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                    workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                End If
                            End If
                        End With
                    Else
                        With .ServerSetting
                            If String.IsNullOrEmpty(.ServerAddress) Then
                                .ServerAddress = Nothing
                            End If

                            ' UserNameAttribute is kept only when GetUserName is exactly
                            ' "UserName", compared case-sensitively.
                            If Not "UserName".Equals(.GetUserName) Then
                                .UserNameAttribute = Nothing
                            End If

                            If String.IsNullOrEmpty(.SearchAttribute) Then
                                .SearchAttribute = Nothing
                            End If

                            If Not .LdapUser Is Nothing Then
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


                        ' Same alternative-server rule as for PrintEasy: Detail is dropped when
                        ' disabled, otherwise only nested LdapUser blanks are cleared.
                        With .AlternativeServerSetting
                            If Not .IsEnable Then
                                workingAuthSetting.AuthDataSearch.AlternativeServerSetting.Detail = Nothing
                            ElseIf Not .Detail Is Nothing Then
                                With .Detail
                                    If Not .ServerSetting Is Nothing Then
                                        With .ServerSetting

                                            If Not .LdapUser Is Nothing Then
                                                If String.IsNullOrEmpty(.LdapUser.Password) Then
                                                    .LdapUser.Password = Nothing
                                                End If
                                                If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                                    .LdapUser.DomainName = Nothing
                                                End If
                                            End If

                                        End With
                                    End If
                                End With
                            End If
                        End With

                        ' Same three-way card-write rule as in the disabled branch, again reading
                        ' the enable flag from the original AuthSetting.
                        With .CardInformationWriteSetting
                            If Not .IsEnable Then
                                workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                            Else
                                If AuthSetting.AuthDataSearch.AlternativeServerSetting.IsEnable Then
                                    workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                Else
                                    workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                    workingAuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                End If
                            End If
                        End With

                    End If
                End With
            Else

                ' Non-server auth types drop the PrintEasy server setting and the entire
                ' AuthDataSearch block.
                workingAuthSetting.PrintEasyAuthentication.ServerSetting = Nothing
                workingAuthSetting.AuthDataSearch = Nothing

            End If


            If workingAuthSetting.AuthMode.AuthType = "MiddleServer" Then
                workingAuthSetting.AuthMode.DefaultAuthType = Nothing
            End If

            ' These three fields are always cleared and OverWriteUserInfo is forced to "On", so
            ' the later removal of an empty OverWriteUserInfo tag does not apply to it.
            With workingAuthSetting.AuthMode
                .AuthCasheFunction = Nothing
                .CounterManagement = Nothing
                .CounterLimit = Nothing
                .OverWriteUserInfo = "On"
            End With


            ' DefaultAuthType survives only for DeviceAndServer and DeviceAndExtServer, which also
            ' covers the MiddleServer case above; a Nothing AuthType throws on Equals here and
            ' yields "".
            If Not workingAuthSetting.AuthMode.AuthType.Equals("DeviceAndServer") AndAlso _
                Not workingAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                workingAuthSetting.AuthMode.DefaultAuthType = Nothing
            End If

            ' ExtServerAllocation is kept only for DeviceAndExtServer.
            If Not workingAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                workingAuthSetting.AuthMode.ExtServerAllocation = Nothing
            End If

            ' An enabled alternative server whose selection is "-1", empty or Nothing has it
            ' cleared; the non-short-circuit Or evaluates both tests, and a Nothing Detail throws,
            ' making the method return "".
            If Not workingAuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable Then
                workingAuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail = Nothing
            ElseIf "-1".Equals(workingAuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect) Or String.IsNullOrEmpty(workingAuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect) Then
                workingAuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = Nothing
            End If

            '強化認証必須対応　Add Start
            If Not workingAuthSetting.StrengthenAuthSetting.IsEnable Then

                ' Domain settings only matter when strengthened authentication is enabled; when it
                ' is, each empty field is cleared individually below.
                workingAuthSetting.StrengthenAuthSetting.DomainSetting = Nothing

            Else
                If String.IsNullOrEmpty(workingAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount) Then
                    workingAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                End If
                If String.IsNullOrEmpty(workingAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword) Then
                    workingAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                End If
                If String.IsNullOrEmpty(workingAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName) Then
                    workingAuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                End If
                If String.IsNullOrEmpty(workingAuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut) Then
                    workingAuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                End If
            End If
            '強化認証必須対応　Add End

            normalizeEmptyAuthServer(workingAuthSetting.AuthMode.ServerSetting)
            ' The server list has just been normalized, and the pruned copy is now serialized
            ' under the caller's namespace; everything after this edits the XML as text.
            Dim resultXml As String = CXmlSerializeUtility.GetSerializedXml(workingAuthSetting, GetType(DataObjectV67.Device.UserAuth.CAuthSetting), MessageNamespace)

            ' Each call reparses the whole document, and if one returns "" the next call's LoadXml
            ' throws outside its own Try, so the method ends with "".
            resultXml = appendArraySizeTag(resultXml, "ActiveDirectoryDomainInfo")
            resultXml = appendArraySizeTag(resultXml, "AuthenticationServerInfo")
            ' PublicUserSetting is passed to delTag, whose result replaces the XML, before the
            ' text replacements run.
            resultXml = delTag(resultXml, "PublicUserSetting")

            ' Replacements match only the exact self-closing form "<X />", so an element with
            ' attributes or written as an open/close pair is left alone.
            resultXml = resultXml.Replace("<AuthenticationServerInfoList />", "")
            resultXml = resultXml.Replace("<ActiveDirectoryDomain />", "")
            resultXml = resultXml.Replace("<AuthenticationWithPassword />", "")
            resultXml = resultXml.Replace("<EnablePrint />", "")
            ' Removing "<EnablePrint />" first, then renaming "EnablePrint2", turns
            ' "<EnablePrint2>true</EnablePrint2>" into "<Print>true</Print>"; the rename is a
            ' plain substring replace, so it also changes any text content containing that name.
            resultXml = resultXml.Replace("EnablePrint2", "Print")
            resultXml = resultXml.Replace("<EnableScan />", "")
            resultXml = resultXml.Replace("EnableScan2", "Scan")
            resultXml = resultXml.Replace("<EnablePrintSend />", "")
            resultXml = resultXml.Replace("EnablePrintSend2", "PrintSend")
            resultXml = resultXml.Replace("<EnableCopy />", "")
            resultXml = resultXml.Replace("EnableCopy2", "Copy")
            resultXml = resultXml.Replace("<EnableFaxSend />", "")
            resultXml = resultXml.Replace("EnableFaxSend2", "Fax")
            ' These names are renamed without a preceding empty-tag removal; the earlier
            ' "EnableScan2" replace cannot touch "EnableScanToUsb" because it needs the "2".
            resultXml = resultXml.Replace("EnableBox", "Box")
            resultXml = resultXml.Replace("EnableScanToUsb", "ScanToUsb")
            resultXml = resultXml.Replace("EnableAddressManualInput", "AddressManualInput")
            resultXml = resultXml.Replace("EnableWebBrowser", "WebBrowser")
            resultXml = resultXml.Replace("EnableMobilePrint", "MobilePrint")
            resultXml = resultXml.Replace("EnableUsbRead", "UsbRead")
            resultXml = resultXml.Replace("EnableFileUpload", "FileUpload")
            resultXml = resultXml.Replace("EnableFileDownload", "FileDownload")
            resultXml = resultXml.Replace("<LdapUser />", "")
            resultXml = resultXml.Replace("<ExtServerAllocation />", "")
            resultXml = resultXml.Replace("<AuthCasheFunction />", "")
            resultXml = resultXml.Replace("<CounterManagement />", "")
            resultXml = resultXml.Replace("<CounterLimit />", "")
            resultXml = resultXml.Replace("<OverWriteUserInfo />", "")

            ' Strips the CommonMode namespace only from these three exact start tags; a tag with
            ' extra attributes keeps it.
            resultXml = resultXml.Replace("<Index xmlns=""CommonMode"">", "<Index>")
            resultXml = resultXml.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
            resultXml = resultXml.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")

            ' The AddressRange count is added after the text edits, counting every AddressRange
            ' element left in the document.
            resultXml = appendArraySizeTag(resultXml, "AddressRange")

            Return resultXml

        Catch ex As System.Exception
            ' Any failure inside the Try, including parse errors from appendArraySizeTag, is
            ' reported to the caller only as an empty string.
            Return ""
        Finally
            If Not strWriter Is Nothing Then
                strWriter.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' For each of the five *2 fields, "All" becomes "true" and "Off" becomes "false", other values
    ''' are kept, and the matching field without the 2 suffix is cleared; a Nothing setting or
    ''' FunctionLimit leaves everything untouched.
    ''' </summary>
    Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV67.Device.UserAuth.Parameter.CServerSetting)
        If serverSetting Is Nothing Then
            Exit Sub
        End If
        If serverSetting.FunctionLimit Is Nothing Then
            Exit Sub
        End If

        Try
            With serverSetting.FunctionLimit
                .EnableCopy = Nothing
                ' If a *2 field is Nothing, Equals throws, the exception is swallowed, and every
                ' field after it stays unconverted; for example a Nothing EnableCopy2 leaves
                ' EnableScan2 as "All".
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
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reverses GetConvertToServerFunctionSetting: a *2 value that Boolean.TryParse accepts
    ''' (case-insensitive, so "True" and "true" both work) becomes "All" or "Off", and anything
    ''' else, including Nothing, is left unchanged.
    ''' </summary>
    Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV67.Device.UserAuth.Parameter.CServerSetting)
        If serverSetting Is Nothing Then
            Exit Sub
        End If
        If serverSetting.FunctionLimit Is Nothing Then
            Exit Sub
        End If

        Try
            Dim isAllow As Boolean = False
            With serverSetting.FunctionLimit
                ' isAllow is shared, but each TryParse overwrites it, so one field's value never
                ' carries into the next.
                If Boolean.TryParse(.EnableCopy2, isAllow) Then
                    If isAllow Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                    End If
                End If
                If Boolean.TryParse(.EnableScan2, isAllow) Then
                    If isAllow Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "Off"
                    End If
                End If
                If Boolean.TryParse(.EnablePrintSend2, isAllow) Then
                    If isAllow Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                End If
                If Boolean.TryParse(.EnableFaxSend2, isAllow) Then
                    If isAllow Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End If
                If Boolean.TryParse(.EnablePrint2, isAllow) Then
                    If isAllow Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "Off"
                    End If
                End If
            End With
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears empty ServerType, empty or "0" DefaultServer, then rebuilds the server list so each
    ''' entry keeps only the server-info block that matches its type.
    ''' </summary>
    Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV67.Device.UserAuth.Parameter.CServerSetting)
        If serverSetting Is Nothing Then
            Exit Sub
        End If

        If String.Empty.Equals(serverSetting.ServerType) Then
            serverSetting.ServerType = Nothing
        End If
        If String.Empty.Equals(serverSetting.DefaultServer) Then
            serverSetting.DefaultServer = Nothing
        ElseIf "0".Equals(serverSetting.DefaultServer) Then
            serverSetting.DefaultServer = Nothing
        End If

        If serverSetting.AuthenticationServerInfoList Is Nothing Then
            Exit Sub
        End If

        ' The list is copied and cleared so it can be refilled while iterating the backup instead
        ' of the live collection; every server is re-added, so order and count are unchanged.
        Dim authServerInfoListBackup As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
        serverSetting.AuthenticationServerInfoList.Clear()

        For Each server As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo In authServerInfoListBackup
            ' A Copy is taken before all three info blocks are cleared so the one matching
            ' WhatIsMyServerType can be restored; a type matching no case leaves all three
            ' Nothing.
            If server.IsEntryInfo Then
                Dim bakupServerInfo As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo = server.Copy()
                server.ActiveDirectoryInfo = Nothing
                server.LdapServerInfo = Nothing
                server.NtlmInfo = Nothing
                Select Case server.WhatIsMyServerType
                    Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        server.ActiveDirectoryInfo = bakupServerInfo.ActiveDirectoryInfo
                    Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ldap
                        server.LdapServerInfo = bakupServerInfo.LdapServerInfo
                        ' An Ldap-type server with a Nothing LdapServerInfo throws here, not
                        ' caught in this method, so GetAuthSettingMessage returns "".
                        With server.LdapServerInfo
                            ' Whitespace-only TimeOut and port values are cleared too, since
                            ' IsNullOrWhiteSpace is used here rather than IsNullOrEmpty.
                            If String.IsNullOrWhiteSpace(server.LdapServerInfo.TimeOut) Then
                                .TimeOut = Nothing
                            End If

                            If String.IsNullOrWhiteSpace(server.LdapServerInfo.SslPortNo) Then
                                .SslPortNo = Nothing
                            End If
                            If String.IsNullOrWhiteSpace(server.LdapServerInfo.PortNo) Then
                                .PortNo = Nothing
                            End If


                        End With

                    ' Both Ntlm and NTLM enum members restore the same NtlmInfo block.
                    Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ntlm
                        server.NtlmInfo = bakupServerInfo.NtlmInfo
                    Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.NTLM
                        server.NtlmInfo = bakupServerInfo.NtlmInfo
                End Select
                serverSetting.AuthenticationServerInfoList.Add(server)

            Else

                ' A non-entry server stays in the list as a placeholder with Entry "false",
                ' EditFlag 0 and its name, type and info cleared; if DefaultServer is "2" and this
                ' server's Index is "2", DefaultServer is cleared.
                Dim bakupServerInfo As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo = server.Copy()
                server.Entry = "false"
                server.ActiveDirectoryInfo = Nothing
                server.LdapServerInfo = Nothing
                server.NtlmInfo = Nothing
                server.ServerName = Nothing
                server.ServerType = Nothing
                server.EditFlag = 0
                serverSetting.AuthenticationServerInfoList.Add(server)
                If bakupServerInfo.Index = serverSetting.DefaultServer Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If
        Next

        ' Because every server is re-added, the count is zero only when the incoming list was
        ' already empty.
        If serverSetting.AuthenticationServerInfoList.Count = 0 Then
            serverSetting.DefaultServer = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Finds every element named recordName anywhere in the document and inserts an ArraySize
    ''' element holding their total count as the first child of the first match's parent; three
    ''' AuthenticationServerInfo elements give &lt;ArraySize&gt;3&lt;/ArraySize&gt;.
    ''' </summary>
    Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
        Dim sourceDoc As New XmlDocument()
        ' With no resolver, loading the XML does not fetch external resources such as DTDs.
        sourceDoc.XmlResolver = Nothing
        ' LoadXml sits before the Try, so malformed or empty input throws to the caller instead of
        ' returning "".
        sourceDoc.LoadXml(sourceXml)
        ' 配列を検索
        Dim arrayNodeList As XmlNodeList
        Dim parentNode As XmlNode
        Dim arraySizeElm As XmlElement
        Try
            ' Matches under different parents are all counted into the single ArraySize placed
            ' under the first parent.
            arrayNodeList = sourceDoc.SelectNodes("//" & recordName)
            If arrayNodeList.Count > 0 Then
                parentNode = arrayNodeList(0).ParentNode
                arraySizeElm = sourceDoc.CreateElement("ArraySize")
                arraySizeElm.InnerText = arrayNodeList.Count.ToString
                ' 配列サイズタグを追加
                parentNode.InsertBefore(arraySizeElm, parentNode.FirstChild)
            End If
            ' With no match the document is returned reserialized but otherwise unchanged.
            Return sourceDoc.InnerXml
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the reference licence XML by hand from templates rather than by serialization,
    ''' wrapping the groups in ReferLicence and ReferLicenceGroupList.
    ''' </summary>
    Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting,
                                                         ByVal MessageNamespace As String) As String
        ' Copy runs outside the Try, so a Nothing ReferLicenceSetting throws to the caller.
        Dim rfLcsSetting As DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy
        Dim elementTemplate As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
        Dim arraySizeTemplate As String = "<ArraySize>{0}</ArraySize>"

        Try
            Dim sb As New StringBuilder
            sb.Append("<ReferLicence>")
            sb.Append("<ReferLicenceGroupList>")
            ' ArraySize precedes the groups, so two groups produce <ArraySize>2</ArraySize>
            ' followed by two ReferLicenceGroup elements.
            sb.Append(String.Format(arraySizeTemplate, ReferLicenceSetting.ReferLicenceGroupList.Count))

            For Each groupSet As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                ' Only the group name goes through ToSafeHtml; the group number and level are
                ' inserted into the template as they are.
                Dim groupXml As String = String.Format(elementTemplate, groupSet.ReferGroupNo, ToSafeHtml(groupSet.ReferGroupName), groupSet.ReferPossibleLevel)
                sb.Append(groupXml)
            Next

            sb.Append("</ReferLicenceGroupList>")
            sb.Append("</ReferLicence>")
            Return sb.ToString
        Catch ex As System.Exception
            ' A Nothing group list or any formatting error yields an empty string.
            Return ""
        Finally
        End Try
    End Function

End Class
End Namespace
