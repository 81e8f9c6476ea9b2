' Builds the text of outgoing XML messages from device authentication settings and from a
' reference-licence setting. GetAuthSettingMessage works on a copy of the settings. It clears to
' Nothing every value that does not apply to the chosen modes, converts function-limit values
' through GetConvertToServerFunctionSetting and reshapes the server list through
' normalizeEmptyAuthServer. It then serializes the copy with CXmlSerializeUtility and edits the
' resulting text: appendArraySizeTag inserts element counts, empty elements are removed and
' element names are changed. Any exception along that path makes it return "".
' GetReferLicenceSettingMessage assembles its XML directly from string templates, and
' SetConvertToServerFunctionSetting maps function-limit values the opposite way to
' GetConvertToServerFunctionSetting.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device

Namespace Utility
    Partial Public Class CMessageUtility


        '*****************************************************************
        '機能      : GetAuthSettingMessage
        '機能説明  : 
        '返り値    : 利用停止設定電文作成用XML
        '機能説明  : 利用停止設定電文作成（外部公開関数）
        '            
        '備考      : 
        '*****************************************************************
        '2008/11/05 検索属性１および２で参照する項目をCommonServerSettingクラスのSearchAttributeに移行
        Public Shared Function GetAuthSettingMessage( _
            ByVal AuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting, _
            ByVal MessageNamespace As String, _
            ByVal CanNoAuthPrintFilter As Boolean) As String

            ' Holds the XML text as it passes through serialization and then through each
            ' text-editing step below; every step replaces it with a new string.
            Dim wRet As String
            Dim wSetting As DataObjectV62.Device.UserAuth.CAuthSetting
            Dim wWriter As New StringWriter

            ' All pruning below is applied to the object returned by Copy, and that object, not
            ' AuthSetting, is what gets serialized.
            wSetting = AuthSetting.Copy()
            Try

                ' Only an empty LogOutSetting string is turned into Nothing; a value that is
                ' already Nothing stays so, because String.Empty.Equals(Nothing) is False.
                If (String.Empty.Equals(wSetting.CommonMode.LogOutSetting)) Then
                    wSetting.CommonMode.LogOutSetting = Nothing
                End If

                '利用停止設定の場合はIPアドレス範囲指定項目は削除
                If (Not CanNoAuthPrintFilter) Then
                    ''利用停止設定が不能な場合
                    wSetting.CommonMode.IPAddressRangeSettings = Nothing

                ElseIf (Not wSetting.CommonMode.IsNoAuthPrintOn) Then
                    ''利用停止設定OFFの場合
                    wSetting.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    ''利用停止設定ONの場合
                    If (Not wSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow) Then
                        ''IP アドレスフィルタリング OFFの場合、範囲リストを空とする
                        wSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                    End If
                End If

                'RequestNo:260
                If (wSetting.AuthMode.AuthType = "None") Then
                    ' For AuthType "None", a missing or zero-length AssignedAuthUser is replaced
                    ' by "0", and any other value is kept; for example "" becomes "0" while "3"
                    ' stays "3".
                    If (wSetting.AuthMode.AssignedAuthUser Is Nothing OrElse wSetting.AuthMode.AssignedAuthUser.Length = 0) Then
                        wSetting.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                '認証設定のサーバー設定のサーバー関連
                '※サーバー間での値の互換性を確保するためにFunctionLimitの項目をの変更
                GetConvertToServerFunctionSetting(wSetting.AuthMode.ServerSetting)

                '再利用時間
                Dim ServerSet As UserAuth.Parameter.CServerSetting = wSetting.AuthMode.ServerSetting
                ' TryParse writes the parsed number here and leaves 0 on failure, but the failure
                ' branch discards the ticket anyway, so the 0 is never used.
                Dim ReuseTime As Integer = 0
                ' The ticket survives only when ReusableTime parses as an integer from 1 to 600
                ' inclusive. "" (and Nothing, which VB's = treats as equal to ""), "abc", "0" and
                ' "601" each drop the whole ActiveDirectoryTicket, while "30" keeps it.
                If ServerSet.ActiveDirectoryTicket.ReusableTime = "" Then
                    ServerSet.ActiveDirectoryTicket = Nothing
                ElseIf Integer.TryParse(ServerSet.ActiveDirectoryTicket.ReusableTime, ReuseTime) Then
                    If ReuseTime < 1 OrElse ReuseTime > 600 Then
                        ServerSet.ActiveDirectoryTicket = Nothing
                    End If
                Else
                    ServerSet.ActiveDirectoryTicket = Nothing
                End If

                ' These five fields are cleared whatever the input holds, so
                ' normalizeEmptyAuthServer later always sees ServerType as Nothing.
                ServerSet.ActiveDirectoryDomain = Nothing
                ServerSet.NtlmDomain = Nothing
                ServerSet.NdsTree = Nothing
                ServerSet.NdsContext = Nothing
                ServerSet.ServerType = Nothing

                '設定されていない場合プロパティを未設定とする
                If (wSetting.AuthMode.EnableHomeAddress Is Nothing _
                    OrElse wSetting.AuthMode.EnableHomeAddress = "") Then
                    wSetting.AuthMode.EnableHomeAddress = Nothing
                End If

                '設定されていない場合プロパティを未設定とする
                If (wSetting.AuthMode.SendAddressLimit Is Nothing _
                    OrElse wSetting.AuthMode.SendAddressLimit = "") Then
                    wSetting.AuthMode.SendAddressLimit = Nothing
                End If

                '認証にキャッシュを利用しない場合、再接続設定を未設定とする
                If (Not wSetting.AuthMode.IsAuthenticationCash) Then

                    ' With the authentication cache off, the whole reconnect block is dropped.
                    ' With it on, IntervalTime is kept only when ServerReconnect is exactly
                    ' "Interval".
                    wSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                Else

                    If (wSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval") Then
                        wSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                    End If

                End If

                ' Only these two types keep the PrintEasyAuthentication and AuthDataSearch server
                ' settings; any other type, including "DeviceAndExtServer" and "MiddleServer",
                ' takes the Else branch further down.
                If (wSetting.AuthMode.AuthType = "DeviceAndServer" _
                    OrElse wSetting.AuthMode.AuthType = "Server") Then

                    'プリントイージー認証設定がOFFの場合、サーバー設定および代行認証サーバー設定を未設定とする
                    With wSetting.PrintEasyAuthentication

                        ' When print-easy authentication is off, both server blocks are cleared.
                        ' When it is on, they are kept and only their empty string fields are
                        ' turned into Nothing one by one.
                        If (Not .IsEnable) Then
                            .ServerSetting = Nothing
                            .AlternativeServerSetting = Nothing
                        Else
                            'サーバー設定がONの場合

                            'プロパティが未設定の場合値をNothingとする
                            With .ServerSetting

                                ' String.IsNullOrEmpty treats Nothing and "" alike, so both end up
                                ' as Nothing and a filled address is left untouched.
                                If (String.IsNullOrEmpty(.ServerAddress)) Then
                                    .ServerAddress = Nothing
                                End If

                                If (String.IsNullOrEmpty(.SearchAttribute)) Then
                                    .SearchAttribute = Nothing
                                End If

                                'LdapUserの値がNothingでなければ
                                If (Not .LdapUser Is Nothing) Then

                                    'LdapUserのPasswordに値がない場合
                                    If (String.IsNullOrEmpty(.LdapUser.Password())) Then
                                        'Nothingをセット
                                        .LdapUser.Password = Nothing
                                    End If

                                    'LdapUserのDomainNameに値がない場合
                                    If (String.IsNullOrEmpty(.LdapUser.DomainName())) Then
                                        'Nothingをセット
                                        .LdapUser.DomainName = Nothing
                                    End If

                                End If

                                ' The SSL port is kept only while SSL is on; with SSL off any port
                                ' number entered is discarded.
                                If (Not .IsSslOn) Then
                                    .SslPortNo = Nothing
                                End If

                            End With

                            '代行認証が不能な場合、プロパティを未設定とする
                            With .AlternativeServerSetting

                                ' An alternative server that is off loses its Detail. When it is
                                ' on, each nesting level is checked for Nothing before the LDAP
                                ' user's empty password and domain name are cleared, so a missing
                                ' Detail or ServerSetting is left as it is.
                                If (Not .IsEnable) Then
                                    wSetting.PrintEasyAuthentication.AlternativeServerSetting.Detail = Nothing
                                Else

                                    If (Not .Detail Is Nothing) Then
                                        With .Detail

                                            If (Not .ServerSetting Is Nothing) Then
                                                With .ServerSetting

                                                    'LdapUserの値がNothingでなければ
                                                    If (Not .LdapUser Is Nothing) Then

                                                        'LdapUserのPasswordに値がない場合
                                                        If (String.IsNullOrEmpty(.LdapUser.Password())) Then
                                                            'Nothingをセット
                                                            .LdapUser.Password = Nothing
                                                        End If

                                                        'LdapUserのDomainNameに値がない場合
                                                        If (String.IsNullOrEmpty(.LdapUser.DomainName())) Then
                                                            'Nothingをセット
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

                    '認証情報参照の場合サーバー設定を未設定とする
                    With wSetting.AuthDataSearch

                        ' With the authentication data search off, both server blocks are cleared,
                        ' but CardInformationWriteSetting is still kept and pruned below by the
                        ' same rules as in the enabled branch.
                        If (Not .IsEnable) Then
                            .ServerSetting = Nothing
                            .AlternativeServerSetting = Nothing
                            '認証情報参照OFFの場合、カード読込時書込設定を未設定とする
                            With .CardInformationWriteSetting
                                ' A disabled card write setting loses all three user-name fields;
                                ' an enabled one keeps one group of them, chosen by the
                                ' alternative-server switch.
                                If (Not .IsEnable) Then
                                    wSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    wSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                    wSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                Else
                                    ' The switch is read from the caller's AuthSetting, because
                                    ' the copy's AlternativeServerSetting has just been set to
                                    ' Nothing above. When it is on, only UserName is cleared; when
                                    ' off, PriorityUserName and AlternateUserName are cleared and
                                    ' UserName stays.
                                    If (AuthSetting.AuthDataSearch.AlternativeServerSetting.IsEnable) Then
                                        ''基本検索がOFFの場合、ユーザー名属性の設定は行わない
                                        wSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    Else
                                        ''基本検索がONの場合、代行検索の優先・代行は保持するが、その他(カード書込を除外)は初期化する
                                        wSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                        wSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                    End If
                                End If
                            End With
                        Else
                            'サーバー設定がONの場合

                            '値がUserNameの属性　以外なら　ユーザー名属性をNothingとする
                            With .ServerSetting()

                                ' Same empty-to-Nothing rule as for the print-easy server address.
                                If (String.IsNullOrEmpty(.ServerAddress)) Then
                                    .ServerAddress = Nothing
                                End If

                                ' UserNameAttribute is kept only when GetUserName returns exactly
                                ' "UserName". Any other value, Nothing included, clears it, since
                                ' "UserName".Equals(Nothing) is False.
                                If (Not "UserName".Equals(.GetUserName)) Then
                                    .UserNameAttribute = Nothing
                                End If

                                If (String.IsNullOrEmpty(.SearchAttribute)) Then
                                    .SearchAttribute = Nothing
                                End If

                                'LdapUserの値がNothingでなければ
                                If (Not .LdapUser Is Nothing) Then

                                    'LdapUserのPasswordに値がない場合
                                    If (String.IsNullOrEmpty(.LdapUser.Password())) Then
                                        'Nothingをセット
                                        .LdapUser.Password = Nothing
                                    End If

                                    'LdapUserのDomainNameに値がない場合
                                    If (String.IsNullOrEmpty(.LdapUser.DomainName())) Then
                                        'Nothingをセット
                                        .LdapUser.DomainName = Nothing
                                    End If

                                End If

                                ' As above, the SSL port is kept only while SSL is on.
                                If (Not .IsSslOn) Then
                                    .SslPortNo = Nothing
                                End If

                            End With

                            '代行認証が不能な場合、プロパティを未設定とする
                            With .AlternativeServerSetting

                                ' Same pruning as for the print-easy alternative server: Detail is
                                ' dropped when off, and only the empty LDAP password and domain
                                ' name are cleared when on.
                                If (Not .IsEnable) Then
                                    wSetting.AuthDataSearch.AlternativeServerSetting.Detail = Nothing
                                Else
                                    If (Not .Detail Is Nothing) Then

                                        With .Detail

                                            If (Not .ServerSetting Is Nothing) Then
                                                With .ServerSetting

                                                    'LdapUserの値がNothingでなければ
                                                    If (Not .LdapUser Is Nothing) Then

                                                        'LdapUserのPasswordに値がない場合
                                                        If (String.IsNullOrEmpty(.LdapUser.Password())) Then
                                                            'Nothingをセット
                                                            .LdapUser.Password = Nothing
                                                        End If

                                                        'LdapUserのDomainNameに値がない場合
                                                        If (String.IsNullOrEmpty(.LdapUser.DomainName())) Then
                                                            'Nothingをセット
                                                            .LdapUser.DomainName = Nothing
                                                        End If

                                                    End If

                                                End With
                                            End If

                                        End With
                                    End If

                                End If

                            End With

                            'カード読込時書込設定
                            With .CardInformationWriteSetting
                                ' Same three-way pruning as in the disabled branch. Here the
                                ' copy's AlternativeServerSetting is still present, but the test
                                ' again reads AuthSetting.
                                If (Not .IsEnable) Then
                                    wSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    wSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                    wSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                Else
                                    If (AuthSetting.AuthDataSearch.AlternativeServerSetting.IsEnable) Then
                                        ''基本検索がOFFの場合、ユーザー名属性の設定は行わない
                                        wSetting.AuthDataSearch.CardInformationWriteSetting.UserName = Nothing
                                    Else
                                        ''基本検索がONの場合、代行検索の優先・代行は保持するが、その他(カード書込を除外)は初期化する
                                        wSetting.AuthDataSearch.CardInformationWriteSetting.PriorityUserName = Nothing
                                        wSetting.AuthDataSearch.CardInformationWriteSetting.AlternateUserName = Nothing
                                    End If
                                End If
                            End With
                        End If
                    End With

                Else
                    'DeviceAndServer以外の場合、サーバー設定を未設定とする
                    wSetting.PrintEasyAuthentication.ServerSetting = Nothing
                    ' The whole AuthDataSearch block is dropped. PrintEasyAuthentication itself
                    ' stays, with only its ServerSetting cleared, so its AlternativeServerSetting
                    ' is kept as given.
                    wSetting.AuthDataSearch = Nothing
                End If

                ' The check after the next block also clears DefaultAuthType for "MiddleServer",
                ' since that type is neither "DeviceAndServer" nor "DeviceAndExtServer".
                If (wSetting.AuthMode.AuthType = "MiddleServer") Then
                    wSetting.AuthMode.DefaultAuthType = Nothing
                End If

                ' These three values are cleared for every input, and OverWriteUserInfo is forced
                ' to "On" whatever the caller set.
                With wSetting.AuthMode
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    .OverWriteUserInfo = "On"
                End With

                ' Unlike the = comparisons above, .Equals is called on AuthType itself, so an
                ' AuthType of Nothing throws here and the method returns "" from the Catch.
                If (Not wSetting.AuthMode.AuthType.Equals("DeviceAndServer") AndAlso Not wSetting.AuthMode.AuthType.Equals("DeviceAndExtServer")) Then
                    wSetting.AuthMode.DefaultAuthType = Nothing
                End If

                ' ExtServerAllocation is kept only for "DeviceAndExtServer".
                If (Not wSetting.AuthMode.AuthType.Equals("DeviceAndExtServer")) Then
                    wSetting.AuthMode.ExtServerAllocation = Nothing
                End If

                ' An alternative authentication server that is off loses its Detail. When it is
                ' on, an AlternativeServerSelect of "-1" or "" is turned into Nothing and any
                ' other selection is kept.
                If (Not wSetting.AuthMode.ServerSetting.AlternativeServerSetting.IsEnable) Then
                    wSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail = Nothing
                Else

                    If (wSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect.Equals("-1") _
                        Or String.IsNullOrEmpty(wSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect)) Then

                        wSetting.AuthMode.ServerSetting.AlternativeServerSetting.Detail.AlternativeServerSelect = Nothing

                    End If

                End If

                ' Strengthened authentication that is off loses its whole DomainSetting. When it
                ' is on, each of the four domain fields that is Nothing or "" becomes Nothing
                ' independently.
                If Not wSetting.StrengthenAuthSetting.IsEnable Then
                    wSetting.StrengthenAuthSetting.DomainSetting = Nothing
                Else
                    If String.IsNullOrEmpty(wSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount) Then
                        wSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminAccount = Nothing
                    End If
                    If String.IsNullOrEmpty(wSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword) Then
                        wSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryAdminPassword = Nothing
                    End If
                    If String.IsNullOrEmpty(wSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName) Then
                        wSetting.StrengthenAuthSetting.DomainSetting.ActiveDirectoryDomainName = Nothing
                    End If
                    If String.IsNullOrEmpty(wSetting.StrengthenAuthSetting.DomainSetting.TimeOut) Then
                        wSetting.StrengthenAuthSetting.DomainSetting.TimeOut = Nothing
                    End If
                End If

                ' Runs after all other pruning, so it sees the ServerType cleared above, and it
                ' rewrites the authentication server list just before serialization.
                normalizeEmptyAuthServer(wSetting.AuthMode.ServerSetting)

                ' The serialized text reflects every change made to the copy above, under the
                ' namespace the caller supplied.
                wRet = CXmlSerializeUtility.GetSerializedXml(wSetting, GetType(DataObjectV62.Device.UserAuth.CAuthSetting), MessageNamespace)

                ' Each appendArraySizeTag call parses the whole text again. A parse failure there
                ' is not caught inside it, so it reaches this method's Catch and the result is "".
                wRet = appendArraySizeTag(wRet, "ActiveDirectoryDomainInfo")

                wRet = appendArraySizeTag(wRet, "AuthenticationServerInfo")

                wRet = delTag(wRet, "PublicUserSetting")

                ' The removals below match only the exact literal "<Name />". An empty element
                ' written as "<Name></Name>" or carrying attributes is left in place.
                wRet = wRet.Replace("<AuthenticationServerInfoList />", "")

                ''起動時の認証はスキーマ生成ミスのため変換が必要
                wRet = wRet.Replace("<ActiveDirectoryDomain />", "")

                wRet = wRet.Replace("<AuthenticationWithPassword />", "")
                wRet = wRet.Replace("<EnablePrint />", "")
                ' Replace works on raw substrings, so both tags of an element change at once; for
                ' example "<EnablePrint2>true</EnablePrint2>" becomes "<Print>true</Print>". The
                ' empty "<EnablePrint />" left by GetConvertToServerFunctionSetting is removed by
                ' the previous line.
                wRet = wRet.Replace("EnablePrint2", "Print")

                wRet = wRet.Replace("<EnableScan />", "")
                wRet = wRet.Replace("EnableScan2", "Scan")

                wRet = wRet.Replace("<EnablePrintSend />", "")
                wRet = wRet.Replace("EnablePrintSend2", "PrintSend")

                wRet = wRet.Replace("<EnableCopy />", "")
                wRet = wRet.Replace("EnableCopy2", "Copy")

                wRet = wRet.Replace("<EnableFaxSend />", "")
                wRet = wRet.Replace("EnableFaxSend2", "Fax")

                ' These unsuffixed names are also replaced as plain substrings anywhere in the
                ' text, element values included.
                wRet = wRet.Replace("EnableBox", "Box")
                wRet = wRet.Replace("EnableScanToUsb", "ScanToUsb")
                wRet = wRet.Replace("EnableAddressManualInput", "AddressManualInput")
                wRet = wRet.Replace("EnableWebBrowser", "WebBrowser")
                wRet = wRet.Replace("EnableMobilePrint", "MobilePrint")

                'CRM No.20098
                wRet = wRet.Replace("EnableUsbRead", "UsbRead")

                wRet = wRet.Replace("EnableFileUpload", "FileUpload")
                wRet = wRet.Replace("EnableFileDownload", "FileDownload")

                wRet = wRet.Replace("<LdapUser />", "")

                wRet = wRet.Replace("<ExtServerAllocation />", "")
                wRet = wRet.Replace("<AuthCasheFunction />", "")
                wRet = wRet.Replace("<CounterManagement />", "")
                wRet = wRet.Replace("<CounterLimit />", "")
                wRet = wRet.Replace("<OverWriteUserInfo />", "")

                ' The namespace attribute is stripped only from the start tags of these three
                ' elements, and only when the attribute text matches exactly.
                wRet = wRet.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                wRet = wRet.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                wRet = wRet.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")

                ' Runs after the namespace attributes have been stripped, so the count is taken
                ' over the final form of the address-range elements.
                wRet = appendArraySizeTag(wRet, "AddressRange")

                Return wRet
            Catch ex As Exception
                ' Any exception in the pruning, serialization or text editing above is swallowed,
                ' and the caller receives "" instead of partial XML.
                Return ""
            Finally
                If (Not wWriter Is Nothing) Then
                    wWriter.Close()
                End If
            End Try
        End Function    'GetAuthSettingMessage

        '*****************************************************************
        '機能      : GetConvertToServerFunctionSetting
        '機能説明  : サーバー間での値の互換性を確保するために置換を実施
        '返り値    : 
        '機能説明  : 
        '            
        '備考      : 
        '*****************************************************************
        Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV62.Device.UserAuth.Parameter.CServerSetting)

            ' Does nothing when there is no server setting or no FunctionLimit.
            If (serverSetting Is Nothing) Then
                Return
            ElseIf (serverSetting.FunctionLimit Is Nothing) Then
                Return
            End If

            Try
                ' For each of the five functions, the unsuffixed flag is cleared and the "2" value
                ' is mapped: "All" becomes "true", "Off" becomes "false", and any other value is
                ' kept. A "2" value of Nothing throws at its Equals. The empty Catch then ends the
                ' conversion, so, for example, a Nothing EnableCopy2 leaves the Scan, PrintSend,
                ' Fax and Print values unconverted.
                With serverSetting.FunctionLimit
                    .EnableCopy = Nothing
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
                End With
            Catch ex As Exception

            End Try
        End Sub

        '*****************************************************************
        '機能      : SetConvertToServerFunctionSetting
        '機能説明  : サーバー間での値の互換性を確保するために置換を実施
        '返り値    : 
        '機能説明  : 
        '            
        '備考      : 
        '*****************************************************************
        Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV62.Device.UserAuth.Parameter.CServerSetting)

            ' As in GetConvertToServerFunctionSetting, a missing server setting or FunctionLimit
            ' ends the call.
            If (serverSetting Is Nothing) Then
                Return
            ElseIf (serverSetting.FunctionLimit Is Nothing) Then
                Return
            End If

            ' Maps the five "2" values back: anything Boolean.TryParse accepts as True ("true",
            ' "True", " TRUE ") becomes "All", and False becomes "Off". Values it cannot parse,
            ' Nothing included, are left as they are without throwing, and the unsuffixed flags
            ' are not touched.
            Try
                Dim blnWork As Boolean = False
                With serverSetting.FunctionLimit
                    If Boolean.TryParse(.EnableCopy2, blnWork) Then
                        If (blnWork) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableScan2, blnWork) Then
                        If (blnWork) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrintSend2, blnWork) Then
                        If (blnWork) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableFaxSend2, blnWork) Then
                        If (blnWork) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrint2, blnWork) Then
                        If (blnWork) Then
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
        ''' Rewrites the authentication server list in place so that its order and length stay the
        ''' same, while each slot carries only the data that matches its state and server type.
        ''' </summary>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV62.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then
                Return
            End If
            ' Only an empty ServerType is turned into Nothing; Nothing stays Nothing.
            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If
            ' A DefaultServer of "" or "0" is turned into Nothing, and any other value is kept for
            ' the checks in the loop.
            If String.Empty.Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            Else
                If "0".Equals(serverSetting.DefaultServer) Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If
            If serverSetting.AuthenticationServerInfoList Is Nothing Then
                Return
            End If
            ' The loop walks the list returned by Copy while the original list is cleared and
            ' refilled from it, so items are added back one by one in their original order.
            Dim serverInfoListClone As UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy
            Dim serverinfoClone As UserAuth.Parameter.CAuthenticationServerInfo
            serverSetting.AuthenticationServerInfoList.Clear()
            For Each serverInfo As UserAuth.Parameter.CAuthenticationServerInfo In serverInfoListClone
                ' For a used entry, a snapshot is taken, all four server-detail blocks are
                ' cleared, and only the block matching WhatIsMyServerType is restored from the
                ' snapshot; for example an LDAP entry keeps LdapServerInfo and loses the other
                ' three.
                If serverInfo.IsEntryInfo Then
                    serverinfoClone = serverInfo.Copy
                    serverInfo.ActiveDirectoryInfo = Nothing
                    serverInfo.LdapServerInfo = Nothing
                    serverInfo.NdsInfo = Nothing
                    serverInfo.NtlmInfo = Nothing
                    Select Case serverInfo.WhatIsMyServerType
                        Case Common.CEnumDefine.AuthServerType.ActiveDirectory
                            serverInfo.ActiveDirectoryInfo = serverinfoClone.ActiveDirectoryInfo
                        Case Common.CEnumDefine.AuthServerType.Ldap
                            serverInfo.LdapServerInfo = serverinfoClone.LdapServerInfo
                            With serverInfo.LdapServerInfo
                                ' Blank or whitespace-only values such as "  " become Nothing.
                                If String.IsNullOrWhiteSpace(serverInfo.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(serverInfo.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(serverInfo.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        Case Common.CEnumDefine.AuthServerType.Nds, Common.CEnumDefine.AuthServerType.Nds
                            serverInfo.NdsInfo = serverinfoClone.NdsInfo
                        Case Common.CEnumDefine.AuthServerType.Ntlm
                            serverInfo.NtlmInfo = serverinfoClone.NtlmInfo
                        Case Common.CEnumDefine.AuthServerType.ActiveDirectory
                            serverInfo.NtlmInfo = serverinfoClone.NtlmInfo
                        ' A type not listed above leaves all four detail blocks cleared, but the
                        ' entry is still added back.
                        Case Else
                    End Select
                    serverSetting.AuthenticationServerInfoList.Add(serverInfo)
                Else
                    ' An unused slot is still added back. It is marked Entry "false" and
                    ' Registered, and its details, name and type are cleared. If its Index equals
                    ' DefaultServer, the default is removed; for example DefaultServer "2" with an
                    ' unused slot at Index "2" leaves DefaultServer as Nothing.
                    serverinfoClone = serverInfo.Copy
                    serverInfo.Entry = "false"
                    serverInfo.ActiveDirectoryInfo = Nothing
                    serverInfo.LdapServerInfo = Nothing
                    serverInfo.NdsInfo = Nothing
                    serverInfo.NtlmInfo = Nothing
                    serverInfo.ServerName = Nothing
                    serverInfo.ServerType = Nothing
                    serverInfo.EditFlag = Common.CEnumDefine.EEditFlag.Registered
                    serverSetting.AuthenticationServerInfoList.Add(serverInfo)
                    If serverinfoClone.Index = serverSetting.DefaultServer Then
                        serverSetting.DefaultServer = Nothing
                    End If
                End If
            Next
            ' Every item is added back, so this can only be true when the list was empty on entry;
            ' in that case no default server can be kept.
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                serverSetting.DefaultServer = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Finds every element named recordName at any depth and inserts
        ''' &lt;ArraySize&gt;count&lt;/ArraySize&gt; as the first child of the first match's parent.
        ''' For example, three AuthenticationServerInfo elements under one list put
        ''' &lt;ArraySize&gt;3&lt;/ArraySize&gt; before them. The count covers matches under all
        ''' parents, but the tag is placed under one parent only.
        ''' </summary>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim xmldoc As XmlDocument = New XmlDocument()
            ' With no resolver, the document does not fetch external DTDs or entities while
            ' loading.
            xmldoc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so "" or malformed XML throws to the caller instead of
            ' returning "".
            xmldoc.LoadXml(sourceXml)
            Try
                Dim nodes As XmlNodeList = xmldoc.SelectNodes("//" & recordName)
                ' With no matches, the text is returned as re-serialized by XmlDocument, without
                ' an ArraySize element.
                If nodes.Count > 0 Then
                    Dim parent As XmlNode = nodes(0).ParentNode
                    ' CreateElement with a bare name places ArraySize in no namespace.
                    Dim arrayNode As XmlElement = xmldoc.CreateElement("ArraySize")
                    arrayNode.InnerText = nodes.Count.ToString
                    parent.InsertBefore(arrayNode, parent.FirstChild)
                End If
                Return xmldoc.InnerXml
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Builds the message from string templates rather than the serializer, reading the groups
        ''' from ReferLicenceSetting. Copy is called outside the Try, so a Nothing argument throws
        ''' to the caller.
        ''' </summary>
        Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DataObjectV62.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim wRet As String
            Dim wSetting As DataObjectV62.Device.AdminSetting.Permanent.CReferLicenceSetting

            wSetting = ReferLicenceSetting.Copy

            ' {0} is the group number, {1} the group name and {2} the permitted level. Only the
            ' name passes through ToSafeHtml; the number and level are inserted exactly as they
            ' are.
            Dim stGroup As String = _
                "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo>" & _
                "<ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"

            ' The count element is written as the first child of ReferLicenceGroupList, in the
            ' same form appendArraySizeTag produces.
            Dim stGroupList As String = "<ArraySize>{0}</ArraySize>"


            Try
                Dim stbLic As StringBuilder = New StringBuilder

                stbLic.Append("<ReferLicence>")

                stbLic.Append("<ReferLicenceGroupList>")
                ' The count is taken from the same list the loop walks, so it equals the number of
                ' groups appended. For example, two groups give
                ' "<ReferLicence><ReferLicenceGroupList><ArraySize>2</ArraySize><ReferLicenceGroup>…"
                ' and then the second group.
                stbLic.Append(String.Format(stGroupList, ReferLicenceSetting.ReferLicenceGroupList.Count))

                For Each grp As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    Dim strGroupValue As String = String.Format(stGroup, grp.ReferGroupNo, ToSafeHtml(grp.ReferGroupName), grp.ReferPossibleLevel)
                    stbLic.Append(strGroupValue)
                Next
                stbLic.Append("</ReferLicenceGroupList>")
                stbLic.Append("</ReferLicence>")

                wRet = stbLic.ToString

            Catch ex As Exception
                ' Any exception while building, for example a Nothing group list, gives "" rather
                ' than a partial message.
                wRet = ""
            Finally

            End Try

            Return wRet
        End Function


    End Class
End Namespace
