' Builds the XML message strings sent for a device's authentication settings, reference licence
' groups, general and user contact details, and scan settings. GetAuthSettingMessage prunes a copy
' of the authentication setting by setting members to Nothing. It converts function-limit values
' through GetConvertToServerFunctionSetting and rebuilds the server list through
' normalizeEmptyAuthServer, then serializes the result, inserts ArraySize elements with
' appendArraySizeTag and rewrites tag names with plain string replacements. The other three
' builders assemble their XML directly in a StringBuilder and pass most free-text fields through
' ToSafeHtml. SetConvertToServerFunctionSetting maps function-limit values back from true/false to
' All/Off. The authentication and licence builders return an empty string when an exception
' occurs, while the contact and scan builders let exceptions reach the caller.
Option Strict Off
Option Explicit On

Imports System
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Xml
Imports System.Threading

Imports DRADEVIO.bt.psa.v4.CardPluginFramework


Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Returns the serialized authentication message, or an empty string if any step throws.
        ''' The order is fixed: all pruning and value conversion must finish before
        ''' CXmlSerializeUtility runs, because everything after it sees only text. ArraySize
        ''' insertion parses that text as XML, so it runs before the replacements, which treat res
        ''' purely as a string. MessageNamespace is used only by the serializer.
        ''' </summary>
        Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DataObjectV521.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String) As String

            Dim objwriter As New IO.StringWriter

            Dim res As String
            Dim tmp As String
            Dim au As DataObjectV521.Device.UserAuth.CAuthSetting

            ' Every assignment below goes through au, the object returned by Copy, and au is what
            ' gets serialized; the AuthSetting argument is not referenced again after this line.
            au = AuthSetting.Copy 'クローンコピー

            Try
                '空白要素はNGとする(サーバでは、空白要素は設定しないことを強要している）
                If String.Empty.Equals(au.CommonMode.LogOutSetting) Then
                    ' Only an exactly empty LogOutSetting is dropped; a whitespace value such as "
                    ' " is kept and serialized.
                    au.CommonMode.LogOutSetting = Nothing
                End If
                ' When AuthType is "None" and AssignedAuthUser is missing or empty, it is given
                ' "0" so that the element carries a value. Any other AuthType, or a non-empty
                ' value, is left alone.
                If au.AuthMode.AuthType = "None" Then
                    If au.AuthMode.AssignedAuthUser Is Nothing OrElse au.AuthMode.AssignedAuthUser.Length = 0 Then
                        au.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                '機能制限設定を変換
                GetConvertToServerFunctionSetting(au.AuthMode.ServerSetting)

                ' ReusableTime must be an integer from 1 to 600 inclusive for the ticket element
                ' to survive. "600" is kept, while "", "0", "601" or "abc" each set
                ' ActiveDirectoryTicket to Nothing. Integer.TryParse accepts surrounding
                ' whitespace and a leading sign, so " 30 " also passes.
                With au.AuthMode.ServerSetting
                    Dim ticket_int As Integer = 0
                    If .ActiveDirectoryTicket.ReusableTime = "" Then
                        .ActiveDirectoryTicket = Nothing
                    Else
                        If Integer.TryParse(.ActiveDirectoryTicket.ReusableTime, ticket_int) Then
                            If (ticket_int < 1 OrElse ticket_int > 600) Then
                                .ActiveDirectoryTicket = Nothing
                            End If
                        Else
                            .ActiveDirectoryTicket = Nothing
                        End If
                    End If
                    ' These five members are cleared on each call that reaches this point,
                    ' whatever their values, so none of them is sent.
                    .ActiveDirectoryDomain = Nothing
                    .NtlmDomain = Nothing
                    .NdsTree = Nothing
                    .NdsContext = Nothing
                    .ServerType = Nothing

                End With


                'ホームアドレス使用でないなら、eMail登録ドメインを送出しない
                If (au.AuthMode.EnableHomeAddress Is Nothing) OrElse au.AuthMode.EnableHomeAddress = "" Then
                    ' A Nothing or empty EnableHomeAddress ends up as Nothing, so the element is
                    ' omitted rather than sent empty.
                    au.AuthMode.EnableHomeAddress = Nothing
                End If

                '宛先内部登録制限で、空文字の場合はNothingとする
                If au.AuthMode.SendAddressLimit Is Nothing OrElse au.AuthMode.SendAddressLimit = "" Then
                    au.AuthMode.SendAddressLimit = Nothing
                End If

                '認証キャッシュで、Off以外の場合は、サーバ再接続設定を要素無し表示させる
                If au.AuthMode.IsAuthenticationCash = False Then
                    ' The Else branch reads ServerReconnectSetting directly, so it expects that
                    ' block to be present whenever the authentication cache is on.
                    au.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                Else
                    '認証キャッシュで、サーバ再接続設定がIntervalでは無い場合、IntervalTimeを送出しない
                    If au.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval" Then
                        au.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                    End If
                End If

                'プリントイージーオーセンテチェックケーション（ログイン認証）が設定されている場合、
                If au.AuthMode.AuthType = "DeviceAndServer" OrElse au.AuthMode.AuthType = "Server" Then
                    '必要な要素以外、キャンセルする。
                    Dim ps As DataObjectV521.Device.UserAuth.Parameter.CPrintEasyAuthentication
                    Dim ds As DataObjectV521.Device.UserAuth.Parameter.CAuthDataSearch

                    '基本設定
                    ps = au.PrintEasyAuthentication
                    ' Both blocks below follow the same pattern. A disabled feature loses its
                    ' whole ServerSetting. An enabled one keeps it, but an empty ServerAddress,
                    ' SearchAttribute, LDAP password or LDAP domain is set to Nothing
                    ' individually, and SslPortNo is dropped whenever SSL is off. The LdapUser
                    ' fields are only touched when LdapUser exists.
                    If ps.IsEnable = False Then
                        ps.ServerSetting = Nothing
                    Else
                        With ps.ServerSetting
                            If String.IsNullOrEmpty(.ServerAddress) Then
                                .ServerAddress = Nothing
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
                            If .IsSslOn = False Then
                                .SslPortNo = Nothing
                            End If
                        End With
                    End If

                    'データ検索設定
                    ds = au.AuthDataSearch
                    If ds.IsEnable = False Then
                        ds.ServerSetting = Nothing
                    Else
                        With ds.ServerSetting
                            If String.IsNullOrEmpty(.ServerAddress) Then
                                .ServerAddress = Nothing
                            End If
                            ' UserNameAttribute is kept only when GetUserName equals "UserName"
                            ' exactly (String.Equals is case-sensitive); any other value,
                            ' including Nothing, removes it.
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
                            If .IsSslOn = False Then
                                .SslPortNo = Nothing
                            End If
                        End With
                    End If
                Else
                    'サーバ認証でない場合、以下の要素はサーバからは来ない。
                    au.PrintEasyAuthentication.ServerSetting = Nothing
                    ' For any AuthType other than "DeviceAndServer" and "Server", the print-easy
                    ' block loses only its ServerSetting, whereas the data-search block is removed
                    ' as a whole.
                    au.AuthDataSearch = Nothing
                End If


                '中継サーバへはデフォルト認証方式は送出しない。
                If au.AuthMode.AuthType = "MiddleServer" Then
                    au.AuthMode.DefaultAuthType = Nothing
                End If

                '常に送出しない
                With au.AuthMode
                    ' AuthCasheFunction, CounterManagement and CounterLimit are cleared, and
                    ' OverWriteUserInfo is forced to "On", regardless of what the caller supplied.
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    .OverWriteUserInfo = "On"
                End With

                ' 認証方式が# "DeviceAndServer" または # "DeviceAndExtServer" でない場合
                If (au.AuthMode.AuthType.Equals("DeviceAndServer") = False) AndAlso (au.AuthMode.AuthType.Equals("DeviceAndExtServer") = False) Then
                    ' 要素[デフォルト認証方式]を送出しない
                    au.AuthMode.DefaultAuthType = Nothing
                End If

                ' 認証方式が# "DeviceAndExtServer" でない場合
                If (au.AuthMode.AuthType.Equals("DeviceAndExtServer") = False) Then
                    ' 要素[機器外認証方法]を送出しない
                    au.AuthMode.ExtServerAllocation = Nothing
                End If

                ' 〔機器外認証設定〕情報の、空要素を補正する
                normalizeEmptyAuthServer(au.AuthMode.ServerSetting)

                'XMLシリアライズする
                res = CXmlSerializeUtility.GetSerializedXml(au, GetType(DataObjectV521.Device.UserAuth.CAuthSetting), MessageNamespace)

                ' 配列数タグを挿入する

                res = appendArraySizeTag(res, "ActiveDirectoryDomainInfo")

                ' appendArraySizeTag parses res with LoadXml outside its own Try, so malformed
                ' text throws into the Catch below and the whole result becomes "". A failure
                ' after parsing makes it return "" itself. Example: two AuthenticationServerInfo
                ' elements gain <ArraySize>2</ArraySize> as the first child of their parent.
                res = appendArraySizeTag(res, "AuthenticationServerInfo")

                ' 全てのタグがある[PublicUserSetting]タグを元に戻す
                res = delTag(res, "PublicUserSetting")

                ' XML文字列を置き換える

                ' 要素無し値をなしの値に置き換える
                ' AuthenticationServerInfoList
                res = res.Replace("<AuthenticationServerInfoList />", "")
                ' ActiveDirectoryDomain
                res = res.Replace("<ActiveDirectoryDomain />", "")
                ' AuthenticationWithPassword
                res = res.Replace("<AuthenticationWithPassword />", "")
                ' EnablePrint
                res = res.Replace("<EnablePrint />", "")
                ' Replace works on raw text, not on elements, so every occurrence of
                ' "EnablePrint2" is renamed, in opening and closing tags alike:
                ' "<EnablePrint2>true</EnablePrint2>" becomes "<Print>true</Print>".
                res = res.Replace("EnablePrint2", "Print")
                ' EnableScan
                res = res.Replace("<EnableScan />", "")
                ' "EnableScan2" does not occur inside "EnableScanToUsb", so this rename leaves the
                ' ScanToUsb element for its own replacement further down.
                res = res.Replace("EnableScan2", "Scan")
                ' EnablePrintSend
                res = res.Replace("<EnablePrintSend />", "")
                ' The earlier "EnablePrint2" rename cannot touch "EnablePrintSend2", because the
                ' text differs right after "EnablePrint". This rename therefore still finds its
                ' tags and yields "<PrintSend>…</PrintSend>".
                res = res.Replace("EnablePrintSend2", "PrintSend")
                ' EnableCopy
                res = res.Replace("<EnableCopy />", "")
                ' Each Replace runs on the output of the previous one. None of the new names
                ' contains "Enable", so no element is renamed twice.
                res = res.Replace("EnableCopy2", "Copy")
                ' EnableFaxSend
                res = res.Replace("<EnableFaxSend />", "")
                ' Example: "<EnableFaxSend2>false</EnableFaxSend2>" becomes "<Fax>false</Fax>".
                ' The value "false" came from "Off" in GetConvertToServerFunctionSetting.
                res = res.Replace("EnableFaxSend2", "Fax")
                ' EnableBox
                res = res.Replace("EnableBox", "Box")
                ' EnableScanToUsb
                res = res.Replace("EnableScanToUsb", "ScanToUsb")
                ' EnableAddressManualInput
                res = res.Replace("EnableAddressManualInput", "AddressManualInput")
                ' EnableWebBrowser
                res = res.Replace("EnableWebBrowser", "WebBrowser")
                ' EnableMobilePrint
                res = res.Replace("EnableMobilePrint", "MobilePrint")
                ' EnableUsbRead
                res = res.Replace("EnableUsbRead", "UsbRead")
                ' LdapUser
                res = res.Replace("<LdapUser />", "")
                ' ExtServerAllocation
                res = res.Replace("<ExtServerAllocation />", "")

                ' These four elements belong to the AuthMode members cleared or forced earlier;
                ' any self-closing form of them left in the text is removed here.
                res = res.Replace("<AuthCasheFunction />", "")
                res = res.Replace("<CounterManagement />", "")
                res = res.Replace("<CounterLimit />", "")
                res = res.Replace("<OverWriteUserInfo />", "")


                ' tmp gets the result only after every step above has succeeded, so a partially
                ' processed string is never returned.
                tmp = res

            Catch ex As Exception
                ' Any exception from copying, conversion, serialization or the XML steps ends
                ' here, and callers receive "" instead.
                tmp = ""
            Finally
                If Not objwriter Is Nothing Then
                    objwriter.Close()
                End If
            End Try
            GetAuthSettingMessage = tmp
        End Function

        ''' <summary>
        ''' 機能制限設定の詳細情報を、サーバに返す為に変換するメソッド。
        ''' OnOffの場合、true/falseのBool型文字列に変換する。
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV521.Device.UserAuth.Parameter.CServerSetting)

            ' Returns without change when the setting or its FunctionLimit is missing, which lets
            ' GetAuthSettingMessage call this without checking first.
            If serverSetting Is Nothing Then
                Return
            End If
            If serverSetting.FunctionLimit Is Nothing Then
                Return
            End If

            Try

                ' The five pairs are handled in the order Copy, Scan, PrintSend, FaxSend, Print.
                ' Equals is called on each "2" value, so a Nothing value throws, and the empty
                ' Catch then ends the conversion. Pairs already handled stay changed, while that
                ' pair's "2" value and all later pairs keep their earlier values.
                With serverSetting.FunctionLimit
                    '===========================================================================================
                    ' 処理：機能制限設定を要素無しにする。
                    .EnableCopy = Nothing
                    ' For each pair, the first member is cleared and the "2" member is mapped from
                    ' "All" to "true" and from "Off" to "false"; any other value is left as it is.
                    ' Example: EnableCopy2 "Off" becomes "false" and after the renames in
                    ' GetAuthSettingMessage appears as "<Copy>false</Copy>".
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
                    '===========================================================================================
                End With



            Catch ex As Exception
                ' 処理：なにもしない
            End Try
        End Sub

        ''' <summary>
        ''' 機能制限設定の詳細情報を、アプリで利用する為に変換するメソッド。
        ''' true/falseのBool型文字列をOnOffに変換する。
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV521.Device.UserAuth.Parameter.CServerSetting)

            ' Reverses GetConvertToServerFunctionSetting for the same five "2" members.
            ' Boolean.TryParse ignores case and surrounding whitespace, so "true", "True" and "
            ' false " are all converted, while "All", "Off" or Nothing fail to parse and are left
            ' untouched. Running this on values already in All/Off form therefore changes nothing.
            ' Round trip: "All" becomes "true" going out and "All" again here.
            If serverSetting Is Nothing Then
                Return
            End If
            If serverSetting.FunctionLimit Is Nothing Then
                Return
            End If

            Try
                ' val is reused for every member; each TryParse overwrites it, and it is read only
                ' after a successful parse.
                Dim val As Boolean = False
                With serverSetting.FunctionLimit
                    ' 機能制限設定が存在する場合
                    If Boolean.TryParse(.EnableCopy2, val) Then
                        If val Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableScan2, val) Then
                        If val Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrintSend2, val) Then
                        If val Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableFaxSend2, val) Then
                        If val Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrint2, val) Then
                        If val Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End If

                    '================================================================================================
                End With
            Catch ex As Exception
                ' 処理：なにもしない
            End Try
        End Sub

        ''' <summary> 添付元の認証設定情報から、空要素を系列別に正規化する </summary>
        ''' <param name="serverSetting"> [in,out] 変換元・先 ※この引数を破壊的に変換します </param>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV521.Device.UserAuth.Parameter.CServerSetting)

            ' 引数チェック
            If (serverSetting Is Nothing) Then
                ' Rebuilds the authentication-server list in place. Detailed entries keep only the
                ' information block matching their server type, and summary entries lose their
                ' names, type and detail blocks. Before that, an empty ServerType becomes Nothing,
                ' and a DefaultServer of "" or "0" is treated as having no default. A Nothing
                ' argument changes nothing, and a Nothing list stops after those two fields.
                Return
            End If

            ' 要素[サーバ種別]が空文字の場合
            If (String.Empty.Equals(serverSetting.ServerType)) Then
                ' 無し(Nothing)で置き換え
                serverSetting.ServerType = Nothing
            End If
            ' 要素[デフォルトサーバ]が空文字か、"0"の場合
            If (String.Empty.Equals(serverSetting.DefaultServer)) Then
                ' 無し(Nothing)で置き換え
                serverSetting.DefaultServer = Nothing
            ElseIf ("0").Equals(serverSetting.DefaultServer) Then
                ' 無し(Nothing)で置き換え
                serverSetting.DefaultServer = Nothing
            End If

            ' 要素[ 認証サーバ情報リスト ]が空であれば、「送出しない」
            If (serverSetting.AuthenticationServerInfoList Is Nothing) Then
                Return
            End If

            ' 認証サーバ情報リストの添付元の情報をコピー
            Dim OrgAuthenticationServerInfoList As DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList = _
                serverSetting.AuthenticationServerInfoList.Copy()
            ' 認証の結果をクリア
            serverSetting.AuthenticationServerInfoList.Clear()

            ' 認証サーバ情報の数だけ処理する
            Dim orgAuthServerInfo As DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' The loop reads from the copy and appends to the cleared live list, so the list being
            ' enumerated is never modified, and entries are re-added in their original order. Each
            ' added entry is the object from the copy, edited before being added.
            For Each authServerInfo As DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo In OrgAuthenticationServerInfoList
                ' 認証情報が詳細である場合
                If (authServerInfo.IsEntryInfo) Then
                    ' 事前処理
                    ' 変換元の認証サーバ情報を保存
                    orgAuthServerInfo = authServerInfo.Copy()
                    ' 変換元から各種:詳細情報を削除
                    authServerInfo.ActiveDirectoryInfo = Nothing
                    authServerInfo.LdapServerInfo = Nothing
                    authServerInfo.NdsInfo = Nothing
                    authServerInfo.NtlmInfo = Nothing

                    ' 詳細の認証情報を構成する[サーバ種別]を識別する
                    Select Case authServerInfo.WhatIsMyServerType()
                        ' All four detail blocks were cleared just above, and each Case restores
                        ' exactly one of them from orgAuthServerInfo. An ActiveDirectory entry,
                        ' for example, ends up with only ActiveDirectoryInfo.
                        Case DataObjectV521.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            ' ActiveDirectoryの場合

                            ' Active Directoryを代入
                            authServerInfo.ActiveDirectoryInfo = orgAuthServerInfo.ActiveDirectoryInfo

                        ' For LDAP, a TimeOut, SslPortNo or PortNo that is Nothing, empty or
                        ' whitespace only, such as " ", is set to Nothing. This uses
                        ' IsNullOrWhiteSpace, so it is broader than the IsNullOrEmpty checks in
                        ' GetAuthSettingMessage.
                        Case DataObjectV521.Device.Common.CEnumDefine.AuthServerType.LDAP
                            ' LDAPの場合

                            ' LDAPを代入
                            authServerInfo.LdapServerInfo = orgAuthServerInfo.LdapServerInfo

                            ' [中身の整理]
                            Dim curLdap As DataObjectV521.Device.UserAuth.Parameter.CLdapServerInfo = authServerInfo.LdapServerInfo
                            ' タイムアウトが空の場合
                            If (String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.TimeOut)) Then
                                ' 無し(Nothing)で置き換え
                                curLdap.TimeOut = Nothing
                            End If
                            ' SSLポート番号が空の場合
                            If (String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.SslPortNo)) Then
                                ' 無し(Nothing)で置き換え
                                curLdap.SslPortNo = Nothing
                            End If
                            ' ポート番号が空の場合
                            If (String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.PortNo)) Then
                                ' 無し(Nothing)で置き換え
                                curLdap.PortNo = Nothing
                            End If

                        ' Both NDS variants restore the same NdsInfo block.
                        Case DataObjectV521.Device.Common.CEnumDefine.AuthServerType.NDS, DataObjectV521.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            ' NDSまたはNDSBinderyの場合

                            ' NDSを代入
                            authServerInfo.NdsInfo = orgAuthServerInfo.NdsInfo

                        Case DataObjectV521.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            ' NT Domainの場合

                            ' NTマルチドメインを代入
                            authServerInfo.NtlmInfo = orgAuthServerInfo.NtlmInfo

                        ' Ntlmv2 restores the same NtlmInfo block as Ntlm.
                        Case DataObjectV521.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            ' マルチドメインの場合

                            ' NTマルチドメインを代入
                            authServerInfo.NtlmInfo = orgAuthServerInfo.NtlmInfo

                        ' For any other type, a detailed entry is still added back, but with no
                        ' detail block at all.
                        Case Else
                            ' 上記のいずれでもない場合

                            ' 処理なし
                    End Select

                    ' 処理結果を添付先の認証サーバ情報リストに追加
                    serverSetting.AuthenticationServerInfoList.Add(authServerInfo)
                Else
                    ' 概要の認証情報の場合

                    ' 変換元の認証サーバ情報を保存
                    orgAuthServerInfo = authServerInfo.Copy()
                    ' 変換元の認証サーバ情報に要素指定を付け加える。
                    authServerInfo.Entry = "false"
                    ' 詳細情報を削除
                    authServerInfo.ActiveDirectoryInfo = Nothing
                    authServerInfo.LdapServerInfo = Nothing
                    authServerInfo.NdsInfo = Nothing
                    authServerInfo.NtlmInfo = Nothing
                    ' 概要情報を削除
                    ' サーバ名
                    authServerInfo.ServerName = Nothing
                    ' サーバ種別
                    authServerInfo.ServerType = Nothing
                    ' 編集フラグ
                    authServerInfo.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' The summary entry is added back with Entry "false", no name, no type, no
                    ' detail blocks and EditFlag Registered. If its original Index matches
                    ' DefaultServer, the default is cleared. Example: with Index 1 detailed, Index
                    ' 2 summary and DefaultServer 2, DefaultServer ends up Nothing and both
                    ' entries stay in the list.
                    serverSetting.AuthenticationServerInfoList.Add(authServerInfo)

                    ' デフォルトサーバの場合
                    If orgAuthServerInfo.Index = serverSetting.DefaultServer Then
                        ' デフォルトサーバをクリアする
                        serverSetting.DefaultServer = Nothing
                    End If
                End If
            Next

            ' 認証結果が空になった場合
            If (serverSetting.AuthenticationServerInfoList.Count = 0) Then
                ' 要素[デフォルトサーバ]をクリアする
                serverSetting.DefaultServer = Nothing
            End If
        End Sub

        ''' <summary> [sourceXml]に配列数タグを挿入してXML文字列を返す </summary>
        ''' <param name="sourceXml"> [in]変換元XML文字列 </param>
        ''' <param name="recordName"> [in]レコード名文字列 </param>
        ''' <returns> 配列数タグを挿入したXML文字列 </returns>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String

            ' Parses sourceXml, finds every element named recordName anywhere in the document
            ' through the "//" XPath, and inserts <ArraySize>count</ArraySize> as the first child
            ' of the first match's parent. The result is returned as InnerXml. Example: three
            ' AuthenticationServerInfo elements under one list element give
            ' <ArraySize>3</ArraySize> as that list's first child. If matches have different
            ' parents, the count covers all of them, but only the first parent receives the
            ' element. With no match, no ArraySize is added.
            Dim XmlDoc As New XmlDocument
            ' With XmlResolver set to Nothing, LoadXml does not fetch external resources, such as
            ' DTDs, referenced by the text.
            XmlDoc.XmlResolver = Nothing

            ' XML文字列をXOMオブジェクトに変換
            XmlDoc.LoadXml(sourceXml)
            Try
                ' レコード列を読みだす
                Dim list As XmlNodeList
                list = XmlDoc.SelectNodes("//" & recordName)

                ' レコード列が存在する場合
                If list.Count > 0 Then

                    ' 配列数タグのエレメントを新規作成
                    Dim parent As XmlNode = list(0).ParentNode
                    Dim sizeElement As XmlElement = XmlDoc.CreateElement("ArraySize")
                    sizeElement.InnerText = list.Count.ToString()

                    ' 配列数タグを、親の先頭に挿入
                    parent.InsertBefore(sizeElement, parent.FirstChild)

                End If

                ' オブジェクトをXML文字列に変換する
                Return XmlDoc.InnerXml

            Catch ex As System.Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Builds the reference-licence XML by hand rather than through the serializer: a
        ''' ReferLicence root holding ReferLicenceGroupList, whose first child is ArraySize followed
        ''' by one ReferLicenceGroup per entry. This is the same layout appendArraySizeTag produces.
        ''' Only ReferGroupName goes through ToSafeHtml; group number and level are written in their
        ''' default string form. Example: two groups yield "&lt;ArraySize&gt;2&lt;/ArraySize&gt;"
        ''' and then two ReferLicenceGroup elements.
        ''' </summary>
        Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DataObjectV521.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String

            Dim resultStr As String
            Dim tmp As String

            Dim cp As DataObjectV521.Device.AdminSetting.Permanent.CReferLicenceSetting
            cp = ReferLicenceSetting.Copy

            Const CONST_REFER_LICENCE_GROUP_FORMAT As String = _
            "<ReferLicenceGroup>" & _
            "<ReferGroupNo>{0}</ReferGroupNo>" & _
            "<ReferGroupName>{1}</ReferGroupName>" & _
            "<ReferPossibleLevel>{2}</ReferPossibleLevel>" & _
            "</ReferLicenceGroup>"

            Const CONST_ARRAY_SIZE_FORMAT As String = "<ArraySize>{0}</ArraySize>"

            Try
                Dim sb As New StringBuilder

                sb.Append("<ReferLicence>")

                ''参照権限ライセンスグループ情報リストのフォーマット
                sb.Append("<ReferLicenceGroupList>")
                ' ArraySize is taken from Count before the loop over the same list, so it matches
                ' the number of groups written after it.
                sb.Append(String.Format(CONST_ARRAY_SIZE_FORMAT, ReferLicenceSetting.ReferLicenceGroupList.Count))
                For Each p As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    tmp = String.Format(CONST_REFER_LICENCE_GROUP_FORMAT, _
                                                p.ReferGroupNo, _
                                                ToSafeHtml(p.ReferGroupName), _
                                                p.ReferPossibleLevel)
                    sb.Append(tmp)
                Next
                sb.Append("</ReferLicenceGroupList>")

                sb.Append("</ReferLicence>")

                resultStr = sb.ToString
            Catch ex As Exception
                ' Any exception while building, for example a Nothing group list, makes the whole
                ' result "".
                resultStr = ""
            Finally
            End Try
            GetReferLicenceSettingMessage = resultStr
        End Function

        ''' <summary>
        ''' Writes the System element with the GeneralContact fields and then the UserContact
        ''' fields, in a fixed order. Text fields pass through ToSafeHtml, while PhoneNumber and
        ''' InternalNumber are inserted through String.Format as they are. There is no Try, so a
        ''' Nothing GeneralContact or UserContanct raises an exception to the caller instead of
        ''' producing "". MessageNamespace is not read.
        ''' </summary>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DataObjectV521.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            ' 処理：システム全体のタグを作る。
            sb.Append("<System>")


            '=================================================
            ' 処理：一般連絡先のタグを作る。
            sb.Append("<GeneralContact>")
            ' 機器名
            sb.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            ' 情報
            sb.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            ' 操作説明（機器）
            sb.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            ' 弊社URL
            sb.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            ' 一般ユーザー様使用消耗品販売店
            sb.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            ' 電話番号
            sb.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", DeviceGeneralInfo.GeneralContact.PhoneNumber))
            ' E－mail
            sb.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            ' 機器リンク
            sb.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            ' オンラインヘルプ
            sb.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            ' ドライバダウンロード
            sb.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))

            sb.Append("</GeneralContact>")
            '=================================================
            ' 処理：機器使用者連絡先のタグを作る。
            sb.Append("<UserContact>")
            ' 連絡先
            sb.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            ' 名前
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            ' 設置場所
            sb.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            ' 内線
            sb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))

            sb.Append("</UserContact>")
            '==============================================================

            ' 処理：システム全体のタグを閉じる。
            sb.Append("</System>")

            ' 処理：常に--->デバイス必須
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Writes the Scan element from the CScan fields in a fixed order. String.Format writes a
        ''' Nothing value argument as empty text, but a Nothing nested object, such as ScanFunction
        ''' or ScanToUsb, throws when its member is read. MessageNamespace is not read.
        ''' </summary>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As DataObjectV521.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
            ' There is no Try block, and only AnyString is escaped.
            Dim Message As New StringBuilder
            Message.Append("<Scan>")

            ' Real Twain Driver
            Message.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", _
                                               Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))

            ' モノクロ圧縮率
            Message.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            ' カラー/グレー圧縮率
            Message.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            '' コンパクトPDF画質
            Message.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            '' USBメモリへの書き出し
            Message.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            ' OCR設定
            Message.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            ' グラフィック輪郭
            Message.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            ' PDF/A
            Message.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            '' 最適化PDF設定
            Message.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            '' スキャン画像ファイル名設定
            Message.Append("<ScanFileNameSetting>")
            Message.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            Message.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' AnyString is written only when AddString is exactly "AnyString". Equals is
            ' case-sensitive here and is called on AddString, so AddString must not be Nothing.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                Message.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            Message.Append("</ScanFileNameSetting>")

            '' サーチャブルPDF ファイル名自動生成
            Message.Append("<SearchablePdfFileNameCreate>")
            Message.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            ' Enable is always written, but MaxLength and FileNameConfirm appear only when
            ' IsEnable is true. A disabled setting therefore yields just
            ' "<SearchablePdfFileNameCreate><Enable>…</Enable></SearchablePdfFileNameCreate>".
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                Message.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                Message.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            Message.Append("</SearchablePdfFileNameCreate>")

            Message.Append("</Scan>")
            Return Message.ToString
        End Function

    End Class
End Namespace
