' Builds the XML message text for a device's user-authentication settings and for its
' reference-licence groups. GetAuthSettingMessage works on a copy of the settings object and sets
' to Nothing every member that is empty or does not apply to the chosen authentication type. It
' calls GetConvertToServerFunctionSetting to rewrite the function-limit values and
' normalizeEmptyAuthServer to rebuild the authentication server list, and only then serializes the
' copy. It then edits the XML text: appendArraySizeTag inserts ArraySize count elements, and plain
' string replacement drops empty elements, renames elements and strips namespace declarations.
' SetConvertToServerFunctionSetting maps the function-limit values in the opposite direction, and
' exceptions raised inside either public function's Try block become an empty string.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.State.Composition
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common

Namespace Utility
    Partial Public Class CMessageUtility


        '/*****************************************************************************************************/
        '/* Function    :    GetAuthSettingMessage                                                            */
        '/* Date        :	2018/02/28                                                                       */
        '/* Contents    :	Get Security setting message                                                     */
        '/*     @param [in]:AuthSetting          - object CAuthSetting                      		              */
        '/*     @param [in]:MessageNamespace         - string namespace of the message                        */
        '/*     				                                                                              */
        '/*                                                                                                   */
        '/* Revision                                                                                          */
        '/* 1.00.00     2018/02/28    New Create                                                             */
        '/*****************************************************************************************************/
        Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String, CanNoAuthPrintFilter As Boolean) As String

            Dim sw As New StringWriter
            Dim xml As String
            Dim copy_AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting
            ' Receives the parsed ActiveDirectoryTicket.ReusableTimeV2 value, so the range check
            ' below works on an integer.
            Dim WorkInt As Integer = 0

            ' All later assignments target this copy, and the caller's AuthSetting is read again
            ' only for the card-write checks. Because Copy is called outside the Try, an exception
            ' here reaches the caller instead of becoming an empty string.
            copy_AuthSetting = AuthSetting.Copy()

            Try

                ' String.Empty.Equals matches only an exact empty string. A LogOutSetting that is
                ' already Nothing stays Nothing, so both cases end up the same.
                If (String.Empty.Equals(copy_AuthSetting.CommonMode.LogOutSetting)) Then
                    copy_AuthSetting.CommonMode.LogOutSetting = Nothing
                End If

                ' The IP range settings survive only when the caller allows the no-auth print
                ' filter and IsNoAuthPrintOn is set. Even then, the range list itself is dropped
                ' when IsIPFilterAllow is False, which leaves the settings object without
                ' addresses.
                If (CanNoAuthPrintFilter = False) Then
                    copy_AuthSetting.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    'IPAddressRangeSettingsオブジェクトがある、、、がIsNoAuthFilterOnメンバがnullまたはfalseの場合、
                    'IPAddressRangeSubobjectをnullにする
                    If (copy_AuthSetting.CommonMode.IsNoAuthPrintOn = False) Then
                        copy_AuthSetting.CommonMode.IPAddressRangeSettings = Nothing
                    Else
                        '認証なしフィルタがあって、IsIPFilterAllowがfalseであるときは、IPAddressRangeListはない
                        If (copy_AuthSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow = False) Then
                            copy_AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                        End If
                    End If
                End If

                ' With AuthType "None" and an AssignedAuthUser of Nothing or "", the value becomes
                ' "0", so the message always carries an assigned user for that mode.
                If (copy_AuthSetting.AuthMode.AuthType = "None") Then
                    If (copy_AuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse copy_AuthSetting.AuthMode.AssignedAuthUser.Length = 0) Then
                        copy_AuthSetting.AuthMode.AssignedAuthUser = "0" '初期値設定
                    End If
                End If

                ' Must run before serialization, because it rewrites the EnableX2 function-limit
                ' values and clears the EnableX fields. The Replace calls after serialization rely
                ' on that to rename the EnableX2 elements.
                GetConvertToServerFunctionSetting(copy_AuthSetting.AuthMode.ServerSetting)

                With copy_AuthSetting.AuthMode.ServerSetting
                    WorkInt = 0

                    ' In Visual Basic, comparing with = "" is also True for Nothing, so a missing
                    ' ReusableTimeV2 drops the whole ticket just as an empty one does.
                    If (.ActiveDirectoryTicket.ReusableTimeV2 = "") Then
                        .ActiveDirectoryTicket = Nothing
                    Else
                        If (Integer.TryParse(.ActiveDirectoryTicket.ReusableTimeV2, WorkInt)) Then
                            ' Only whole numbers from 0 to 600 inclusive keep the ticket. For
                            ' example, "600" keeps it, while "601", "-1" and "abc" (which fails
                            ' TryParse) remove it.
                            If (WorkInt < 0 OrElse WorkInt > 600) Then
                                .ActiveDirectoryTicket = Nothing
                            End If
                        Else
                            .ActiveDirectoryTicket = Nothing
                        End If
                    End If

                    ' These five server fields are cleared on every call, whatever the
                    ' authentication type.
                    .ActiveDirectoryDomain = Nothing
                    .NtlmDomain = Nothing
                    .NdsTree = Nothing
                    .NdsContext = Nothing
                    .ServerType = Nothing
                End With

                ' The same Nothing-or-empty rule is applied to EnableHomeAddress,
                ' EnableURLDestination and SendAddressLimit, so none of them is sent as an empty
                ' value.
                If (copy_AuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse copy_AuthSetting.AuthMode.EnableHomeAddress = "") Then
                    copy_AuthSetting.AuthMode.EnableHomeAddress = Nothing
                End If

                If (copy_AuthSetting.AuthMode.EnableURLDestination Is Nothing OrElse copy_AuthSetting.AuthMode.EnableURLDestination = "") Then
                    copy_AuthSetting.AuthMode.EnableURLDestination = Nothing
                End If

                If (copy_AuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse copy_AuthSetting.AuthMode.SendAddressLimit = "") Then
                    copy_AuthSetting.AuthMode.SendAddressLimit = Nothing
                End If

                '2016-10-26 FW場所を追加 認証が無効のとき認証Cash設定を削除する
                If (copy_AuthSetting.AuthMode.IsAuthenticationCash = False) Then
                    copy_AuthSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                Else
                    If (copy_AuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect = "Interval") Then
                        '何もしない
                    Else
                        copy_AuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                    End If
                End If
                '2016-10-26 FW場所を追加 End

                If (copy_AuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse _
                        copy_AuthSetting.AuthMode.AuthType = "Server") Then

                    With copy_AuthSetting.PrintEasyAuthentication
                        ' A disabled feature loses both its primary and its alternative server
                        ' settings. An enabled one keeps them, with empty strings turned into
                        ' Nothing.
                        If (.IsEnable = False) Then
                            .ServerSetting = Nothing
                            .AlternativeServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If (String.IsNullOrEmpty(.ServerAddress)) Then
                                    .ServerAddress = Nothing
                                End If
                                If (String.IsNullOrEmpty(.SearchAttribute)) Then
                                    .SearchAttribute = Nothing
                                End If
                                If (Not .LdapUser Is Nothing) Then
                                    If (String.IsNullOrEmpty(.LdapUser.Password)) Then
                                        .LdapUser.Password = Nothing
                                    End If
                                    If (String.IsNullOrEmpty(.LdapUser.DomainName)) Then
                                        .LdapUser.DomainName = Nothing
                                    End If
                                End If

                                '2016-10-26 FW場所を追加
                                If (.IsSslOn = False) Then
                                    .SslPortNo = Nothing
                                End If
                                '2016-10-26 FW場所を追加 end
                            End With

                            With .AlternativeServerSetting
                                ' When the alternative server is disabled, its Detail is dropped.
                                ' When it is enabled, the nested LDAP user fields get the same
                                ' empty-to-Nothing rule as the primary server.
                                If (.IsEnable = False) Then
                                    copy_AuthSetting.PrintEasyAuthentication.AlternativeServerSetting.Detail = Nothing
                                Else
                                    If (Not .Detail Is Nothing) Then
                                        With .Detail
                                            If (Not .ServerSetting Is Nothing) Then
                                                With .ServerSetting
                                                    If (Not .LdapUser Is Nothing) Then
                                                        If (String.IsNullOrEmpty(.LdapUser.Password)) Then
                                                            .LdapUser.Password = Nothing
                                                        End If
                                                        If (String.IsNullOrEmpty(.LdapUser.DomainName)) Then
                                                            .LdapUser.DomainName = Nothing
                                                        End If
                                                    End If
                                                End With
                                            End If
                                        End With
                                    End If
                                End If
                            End With
                        End If
                    End With

                    With copy_AuthSetting.AuthDataSearch
                        ' With AuthDataSearch disabled, both server settings are removed, but the
                        ' card-information write setting is still pruned by the same rule used in
                        ' the enabled branch.
                        If (.IsEnable = False) Then
                            .ServerSetting = Nothing
                            .AlternativeServerSetting = Nothing

                            With .CardInformationWriteSetting
                                ' When card writing is off, all three user name fields are
                                ' removed. When it is on, either UserName alone or the
                                ' PriorityUserName/AlternateUserName pair is kept, depending on
                                ' whether the alternative server is enabled.
                                If (.IsEnable = False) Then
                                    copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                    copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                Else
                                    ' Reads the caller's AuthSetting because the copy's
                                    ' AlternativeServerSetting was set to Nothing just above. For
                                    ' example, an enabled alternative server keeps
                                    ' PriorityUserName and AlternateUserName and drops UserName.
                                    If (AuthSetting.AuthDataSearch.AlternativeServerSetting.IsEnable) Then
                                        copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    Else
                                        copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                        copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                    End If
                                End If
                            End With
                        Else
                            With .ServerSetting

                                If (String.IsNullOrEmpty(.ServerAddress)) Then
                                    .ServerAddress = Nothing
                                End If
                                ' UserNameAttribute is kept only when GetUserName is exactly
                                ' "UserName". Any other value, including Nothing, removes it.
                                If ("UserName".Equals(.GetUserName) = False) Then
                                    .UserNameAttribute = Nothing
                                End If
                                If (String.IsNullOrEmpty(.SearchAttribute)) Then
                                    .SearchAttribute = Nothing
                                End If
                                If (Not .LdapUser Is Nothing) Then
                                    If (String.IsNullOrEmpty(.LdapUser.Password)) Then
                                        .LdapUser.Password = Nothing
                                    End If

                                    If (String.IsNullOrEmpty(.LdapUser.DomainName)) Then
                                        .LdapUser.DomainName = Nothing
                                    End If
                                End If

                                '2016-10-26 FW場所を変更した
                                If (.IsSslOn = False) Then
                                    .SslPortNo = Nothing
                                End If
                                '2016-10-26 FW場所を変更した end
                            End With

                            ' Same alternative-server pruning as for PrintEasyAuthentication:
                            ' Detail is dropped when disabled, and empty LDAP password and domain
                            ' become Nothing when enabled.
                            With .AlternativeServerSetting
                                If (.IsEnable = False) Then
                                    copy_AuthSetting.AuthDataSearch.AlternativeServerSetting.Detail = Nothing
                                Else
                                    If (Not .Detail Is Nothing) Then
                                        With .Detail
                                            If (Not .ServerSetting Is Nothing) Then
                                                With .ServerSetting
                                                    If (Not .LdapUser Is Nothing) Then
                                                        If (String.IsNullOrEmpty(.LdapUser.Password)) Then
                                                            .LdapUser.Password = Nothing
                                                        End If

                                                        If (String.IsNullOrEmpty(.LdapUser.DomainName)) Then
                                                            .LdapUser.DomainName = Nothing
                                                        End If
                                                    End If
                                                End With
                                            End If
                                        End With
                                    End If
                                End If
                            End With

                            ' Same card-write rule as in the disabled branch. Here the copy's
                            ' alternative setting is still present, but the check still reads the
                            ' caller's object.
                            With .CardInformationWriteSetting
                                If (.IsEnable = False) Then
                                    copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                    copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                Else
                                    If (AuthSetting.AuthDataSearch.AlternativeServerSetting.IsEnable) Then
                                        copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    Else
                                        copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                        copy_AuthSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                    End If
                                End If
                            End With
                        End If
                    End With
                Else
                    ' For non-server authentication types, the PrintEasyAuthentication server
                    ' setting and the whole AuthDataSearch block are left out of the message.
                    copy_AuthSetting.PrintEasyAuthentication.ServerSetting = Nothing
                    copy_AuthSetting.AuthDataSearch = Nothing
                End If

                ' Taken together with the check below, DefaultAuthType survives only for
                ' "DeviceAndServer" and "DeviceAndExtServer".
                If (copy_AuthSetting.AuthMode.AuthType = "MiddleServer") Then
                    copy_AuthSetting.AuthMode.DefaultAuthType = Nothing
                End If

                '2016-10-26 FW場所を削除する
                With copy_AuthSetting.AuthMode
                    ' These three members are always cleared and OverWriteUserInfo is always
                    ' forced to "On", whatever the input holds.
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    .OverWriteUserInfo = "On"
                End With

                If copy_AuthSetting.AuthMode.AuthType.Equals("DeviceAndServer") = False AndAlso _
                copy_AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    copy_AuthSetting.AuthMode.DefaultAuthType = Nothing
                End If

                ' ExtServerAllocation applies only to "DeviceAndExtServer" and is removed for
                ' every other type.
                If copy_AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    copy_AuthSetting.AuthMode.ExtServerAllocation = Nothing
                End If

                ' For the main authentication server, a disabled alternative loses its Detail. An
                ' enabled alternative whose select value is "-1" or empty keeps its Detail but
                ' loses AlternativeServerSelect.
                If (copy_AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable = False) Then
                    copy_AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail = Nothing
                Else
                    If copy_AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect.Equals("-1") _
                        Or String.IsNullOrEmpty(copy_AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect) Then
                        copy_AuthSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = Nothing
                    End If
                End If

                ' When strengthened authentication is off, the domain block is removed. When it is
                ' on, each empty domain field becomes Nothing on its own.
                If (copy_AuthSetting.StrengthenAuthSetting.IsEnable = False) Then
                    copy_AuthSetting.StrengthenAuthSetting.DomainSetting = Nothing
                Else
                    If (String.IsNullOrEmpty(copy_AuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount)) Then
                        copy_AuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                    End If
                    If (String.IsNullOrEmpty(copy_AuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword)) Then
                        copy_AuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                    End If
                    If (String.IsNullOrEmpty(copy_AuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName)) Then
                        copy_AuthSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                    End If
                    If (String.IsNullOrEmpty(copy_AuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut)) Then
                        copy_AuthSetting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                    End If
                End If

                ' Runs last on ServerSetting, after the function-limit conversion, so the server
                ' list is rebuilt only once all other pruning has been applied.
                normalizeEmptyAuthServer(copy_AuthSetting.AuthMode.ServerSetting)

                ' The XML produced here is edited as text from this point on.
                xml = CXmlSerializeUtility.GetSerializedXml(copy_AuthSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting), MessageNamespace)
                ' appendArraySizeTag returns "" if its own work fails. The next call then fails in
                ' LoadXml outside its Try, and the outer Catch turns the whole result into "".
                xml = appendArraySizeTag(xml, "ActiveDirectoryDomainInfo")
                xml = appendArraySizeTag(xml, "AuthenticationServerInfo")
                xml = delTag(xml, "PublicUserSetting") 'NGTにはこの項目がなく、FWだけがあるため削除する。

                ' Removes the self-closing empty form of these elements. An element written with
                ' separate open and close tags would not match.
                xml = xml.Replace("<AuthenticationServerInfoList />", "")
                xml = xml.Replace("<ActiveDirectoryDomain />", "")
                xml = xml.Replace("<AuthenticationWithPassword />", "")

                ' Each empty EnableX element is removed before its EnableX2 twin is renamed. After
                ' these lines, the converted "true"/"false" values appear under the short names
                ' Print, Scan, PrintSend, Copy and Fax.
                xml = xml.Replace("<EnablePrint />", "")
                xml = xml.Replace("EnablePrint2", "Print")
                xml = xml.Replace("<EnableScan />", "")
                xml = xml.Replace("EnableScan2", "Scan")
                xml = xml.Replace("<EnablePrintSend />", "")
                xml = xml.Replace("EnablePrintSend2", "PrintSend")
                xml = xml.Replace("<EnableCopy />", "")
                xml = xml.Replace("EnableCopy2", "Copy")
                xml = xml.Replace("<EnableFaxSend />", "")
                xml = xml.Replace("EnableFaxSend2", "Fax")

                ' These are plain substring replacements, so they rename both opening and closing
                ' tags, along with any other text in the XML that contains the same characters.
                xml = xml.Replace("EnableBox", "Box")
                xml = xml.Replace("EnableScanToUsb", "ScanToUsb")
                xml = xml.Replace("EnableAddressManualInput", "AddressManualInput")
                xml = xml.Replace("EnableWebBrowser", "WebBrowser")
                xml = xml.Replace("EnableMobilePrint", "MobilePrint")
                xml = xml.Replace("EnableUsbRead", "UsbRead")
                xml = xml.Replace("EnableFileUpload", "FileUpload")
                xml = xml.Replace("EnableFileDownload", "FileDownload")

                ' Strips the empty forms of elements that the pruning above set to Nothing or left
                ' without content.
                xml = xml.Replace("<LdapUser />", "")
                xml = xml.Replace("<ExtServerAllocation />", "")
                xml = xml.Replace("<AuthCasheFunction />", "")
                xml = xml.Replace("<CounterManagement />", "")
                xml = xml.Replace("<CounterLimit />", "")
                xml = xml.Replace("<OverWriteUserInfo />", "")

                ' Removes the CommonMode namespace declaration from these three elements as text.
                ' The AddressRange count is then added to the edited XML.
                xml = xml.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                xml = xml.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                xml = xml.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")
                xml = appendArraySizeTag(xml, "AddressRange")
                Return xml

            Catch ex As Exception
                '可能なのか？
                Return ""
            Finally
                ' Closed in Finally, so it is closed on both the normal return and the Catch
                ' return.
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            End Try

        End Function

        ''' <summary>
        ''' Clears each EnableX field and rewrites its EnableX2 twin from "All" to "true" and from
        ''' "Off" to "false". Any other value is left unchanged, and a Nothing settings object or
        ''' FunctionLimit leaves everything untouched.
        ''' </summary>
        Private Shared Sub GetConvertToServerFunctionSetting(serverSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then
                Return
            End If

            If serverSetting.FunctionLimit Is Nothing Then
                Return
            End If

            Try
                With serverSetting.FunctionLimit
                    '2020_03_18 PTEA No.8 START
                    .EnableCopy = Nothing
                    ' If an EnableX2 value is Nothing, Equals throws. The empty Catch swallows it,
                    ' and the fields after it in this block keep their unconverted values.
                    If (.EnableCopy2.Equals("All")) Then
                        .EnableCopy2 = "true"
                    ElseIf (.EnableCopy2.Equals("Off")) Then
                        .EnableCopy2 = "false"
                    End If

                    .EnableScan = Nothing
                    If (.EnableScan2.Equals("All")) Then
                        .EnableScan2 = "true"
                    ElseIf (.EnableScan2.Equals("Off")) Then
                        .EnableScan2 = "false"
                    End If

                    .EnablePrintSend = Nothing
                    If (.EnablePrintSend2.Equals("All")) Then
                        .EnablePrintSend2 = "true"
                    ElseIf (.EnablePrintSend2.Equals("Off")) Then
                        .EnablePrintSend2 = "false"
                    End If

                    .EnableFaxSend = Nothing
                    If (.EnableFaxSend2.Equals("All")) Then
                        .EnableFaxSend2 = "true"
                    ElseIf (.EnableFaxSend2.Equals("Off")) Then
                        .EnableFaxSend2 = "false"
                    End If

                    .EnablePrint = Nothing
                    If (.EnablePrint2.Equals("All")) Then
                        .EnablePrint2 = "true"
                    ElseIf (.EnablePrint2.Equals("Off")) Then
                        .EnablePrint2 = "false"
                    End If
                    '2020_03_18 PTEA No.8 END
                End With
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' The reverse of GetConvertToServerFunctionSetting. Each EnableX2 value that
        ''' Boolean.TryParse accepts becomes "All" for true and "Off" for false.
        ''' </summary>
        Private Shared Sub SetConvertToServerFunctionSetting(serverSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CServerSetting)
            'parseして、TrueならAll,Falseなら、Off
            'NGT
            'true or all
            'false or off
            'FW
            'true
            'false

            If serverSetting Is Nothing Then
                Return
            End If

            If serverSetting.FunctionLimit Is Nothing Then
                Return
            End If

            Try
                Dim result As Boolean = False
                With serverSetting.FunctionLimit

                    ' Boolean.TryParse ignores case and surrounding white space, so "True" becomes
                    ' "All". A value such as "All" or "Off" does not parse and is left as it is.
                    If Boolean.TryParse(.EnableCopy2, result) Then
                        If result Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableScan2, result) Then
                        If result Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrintSend2, result) Then
                        If result Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableFaxSend2, result) Then
                        If result Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrint2, result) Then
                        If result Then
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
        ''' normalize ServerType,DefaultServer to null if these are empty string
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CServerSetting)
            ' Clears empty ServerType and DefaultServer values, then rebuilds
            ' AuthenticationServerInfoList so that each registered server carries only the info
            ' object for its own type.
            If serverSetting Is Nothing Then
                Return
            End If

            If (String.Empty.Equals(serverSetting.ServerType)) Then
                serverSetting.ServerType = Nothing
            End If
            ' A DefaultServer of "" or "0" becomes Nothing. Any other value is kept unless a check
            ' below clears it.
            If (String.Empty.Equals(serverSetting.DefaultServer)) Then
                serverSetting.DefaultServer = Nothing
            Else
                If ("0".Equals(serverSetting.DefaultServer)) Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If

            If serverSetting.AuthenticationServerInfoList Is Nothing Then
                Return
            End If

            Dim original As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo 'to meet NGT array element consequentiality, 
            ' The list is copied, cleared and refilled from the copy. Both branches add every
            ' element, so the list keeps its length and order.
            Dim copiedArray As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
            serverSetting.AuthenticationServerInfoList.Clear()


            For Each server As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo In copiedArray
                ' A registered entry keeps its server name and type. Only the one info object that
                ' matches WhatIsMyServerType is restored.
                If server.IsEntryInfo() Then 'reuse the entry key instance to make it more simple than EasyAccess Code
                    original = server.Copy()

                    ' All three info objects are cleared first, and original keeps the values
                    ' needed to restore the matching one. A type not listed in the Select leaves
                    ' the server with no info object.
                    server.ActiveDirectoryInfo = Nothing
                    server.LdapServerInfo = Nothing
                    server.NtlmInfo = Nothing

                    Select Case server.WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            server.ActiveDirectoryInfo = original.ActiveDirectoryInfo

                        Case CEnumDefine.AuthServerType.LDAP
                            server.LdapServerInfo = original.LdapServerInfo

                            With server.LdapServerInfo
                                ' IsNullOrWhiteSpace also clears values that are only spaces, so
                                ' TimeOut, SslPortNo and PortNo are never sent blank.
                                If (String.IsNullOrWhiteSpace(server.LdapServerInfo.TimeOut)) Then
                                    .TimeOut = Nothing
                                End If
                                If (String.IsNullOrWhiteSpace(server.LdapServerInfo.SslPortNo)) Then
                                    .SslPortNo = Nothing
                                End If
                                If (String.IsNullOrWhiteSpace(server.LdapServerInfo.PortNo)) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        Case CEnumDefine.AuthServerType.Ntlm               'OK
                            server.NtlmInfo = original.NtlmInfo

                        Case CEnumDefine.AuthServerType.Ntlmv2         'OK
                            server.NtlmInfo = original.NtlmInfo

                    End Select

                    serverSetting.AuthenticationServerInfoList.Add(server)
                Else

                    ' A slot that is not a registered entry stays in the list, but it is reset to
                    ' an unregistered placeholder with Entry "false".
                    original = server.Copy()

                    server.Entry = "false"
                    server.ActiveDirectoryInfo = Nothing
                    server.LdapServerInfo = Nothing
                    server.NtlmInfo = Nothing
                    server.ServerName = Nothing
                    server.ServerType = Nothing
                    server.EditFlag = CEnumDefine.EEditFlag.NotRegistered

                    serverSetting.AuthenticationServerInfoList.Add(server)

                    ' A default server must point to a registered entry. For example, with
                    ' DefaultServer "2" and the server at Index "2" unregistered, DefaultServer is
                    ' cleared.
                    If (original.Index = serverSetting.DefaultServer) Then
                        serverSetting.DefaultServer = Nothing
                    End If

                End If

            Next

            ' Because every element is added back, the count is zero only when the list started
            ' empty.
            If (serverSetting.AuthenticationServerInfoList.Count = 0) Then
                serverSetting.DefaultServer = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Inserts an ArraySize element holding the number of recordName elements found anywhere in
        ''' the document. It is placed as the first child of the parent of the first match and
        ''' returns the reserialized XML, or "" on failure.
        ''' </summary>
        Private Shared Function appendArraySizeTag(sourceXml As String, recordName As String) As String
            Dim doc As XmlDocument = New XmlDocument()
            ' LoadXml is outside the Try, so malformed or empty input throws to the caller instead
            ' of returning "".
            doc.LoadXml(sourceXml)

            Try
                ' The "//" path searches the whole document, so matches under different parents
                ' are counted together.
                Dim nodes As XmlNodeList = doc.SelectNodes("//" & recordName)

                If nodes.Count > 0 Then
                    ' For example, three AuthenticationServerInfo elements produce
                    ' <ArraySize>3</ArraySize> ahead of the existing children of their parent.
                    ' When there are no matches, the XML is returned unchanged.
                    Dim parentNode As XmlNode = nodes(0).ParentNode
                    Dim element As XmlElement = doc.CreateElement("ArraySize")
                    element.InnerText = nodes.Count.ToString()
                    parentNode.InsertBefore(element, parentNode.FirstChild())
                End If

                appendArraySizeTag = doc.InnerXml
            Catch ex As Exception
                '20170412　文字コードエラー対応--s
                appendArraySizeTag = "" '元をとめない
                '20170412　文字コードエラー対応--e
            End Try
        End Function


        ''' <summary>
        ''' Builds the reference-licence message by string formatting instead of serialization. It
        ''' writes an ArraySize count followed by one ReferLicenceGroup element per group, and
        ''' returns "" if an exception is raised inside the Try.
        ''' </summary>
        Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String

            'xml化
            Dim copyReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy()
            Dim ReferLicenceGroupXml As String

            'fomattersetの場合
            Dim ReferLicenceGroupFormatterString As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            Dim ReferLicenceSizeXml As String = "<ArraySize>{0}</ArraySize>"

            Try
                Dim strBilder As New System.Text.StringBuilder

                strBilder.Append("<ReferLicence>")
                strBilder.Append("<ReferLicenceGroupList>")
                ' The count and the loop below both read the caller's ReferLicenceSetting, so
                ' ArraySize always equals the number of group elements written.
                strBilder.Append(String.Format(ReferLicenceSizeXml, ReferLicenceSetting.ReferLicenceGroupList.Count))

                For Each ReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    'No確認
                    ReferLicenceGroupXml = String.Format(ReferLicenceGroupFormatterString, _
                                                            ReferLicenceGroup.ReferGroupNo, _
                                                            ToSafeHtml(ReferLicenceGroup.ReferGroupName), _
                                                            ReferLicenceGroup.ReferPossibleLevel)

                    strBilder.Append(ReferLicenceGroupXml)
                Next

                strBilder.Append("</ReferLicenceGroupList>")
                strBilder.Append("</ReferLicence>")


                ' For example, two groups produce
                ' <ReferLicence><ReferLicenceGroupList><ArraySize>2</ArraySize> followed by two
                ' ReferLicenceGroup elements and the closing tags.
                Return strBilder.ToString
            Catch ex As Exception
                Return ""
            Finally

            End Try

        End Function


    End Class
End Namespace
