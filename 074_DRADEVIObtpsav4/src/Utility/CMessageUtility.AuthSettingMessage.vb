' Builds request-message XML strings for device settings: authentication, licence reference
' groups, system contact details and scan settings. For authentication, GetAuthSettingMessage
' works on a copy of the setting object. It sets to Nothing the members that do not apply to the
' chosen authentication type or flags, and it converts function-limit words through
' GetConvertToServerFunctionSetting. It then rebuilds the server list through
' normalizeEmptyAuthServer, serializes the object, and edits the XML text with appendArraySizeTag
' and string replacements. The other three builders write their elements by hand with
' StringBuilder in a fixed order. GetAuthSettingMessage and GetReferLicenceSettingMessage turn any
' exception inside their Try into an empty string, while the two builders without a Try let
' exceptions reach the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization


Namespace Utility
    Partial Public Class CMessageUtility

#Region "認証操作"

#Region "取得系"

        ''' <summary>
        ''' 認証機能のメッセージ生成(requestで利用)
        ''' </summary>
        ''' <param name="AuthSetting">認証機能Objクラス</param>
        ''' <param name="MessageNamespace">メッセージ定義のnamespace</param>
        ''' <param name="CanNoAuthPrintFilter">禁止フィルタが設定されているかどうか</param>
        ''' <returns>認証機能メッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String, ByVal CanNoAuthPrintFilter As Boolean) As String

            Dim xmlsetting As String
            Dim setting As Device.UserAuth.CAuthSetting

            Dim sw As StringWriter = New StringWriter

            ' The copy is taken before the Try, so a Nothing argument raises to the caller instead
            ' of yielding an empty string; every pruning step below works on the object returned
            ' by Copy, not on the AuthSetting reference itself.
            setting = AuthSetting.Copy()

            Try
                '入力値チェック
                '※バリエーション毎に表示項目が異なり、隠し項目にも設定値(初期値)を保持しているため
                '　項目毎に空の場合省略されるが、それによりObjectに値が保持されないので、後続で行われるキャンセル処理においても
                '　不正なシーケンス時も前段でエラーハンドリングされる。 

                '項目の不要な項目の削除
                'ログアウト時の画面遷移先　が　Empty文字である場合、そのタグ自体を除去する（発生するパターンが不明なため）
                If String.Empty.Equals(setting.CommonMode.LogOutSetting) Then
                    ' An empty logout destination becomes Nothing, so it is treated as absent
                    ' rather than sent with empty content.
                    setting.CommonMode.LogOutSetting = Nothing
                End If

                'IP禁止フィルタ設定の不要な因子の削除
                '不正アクセスユーザー操作許可が設定されている場合のみ有効かする。
                '禁止解除IP設定については、不正アクセスユーザー操作禁止が設定されている場合のみ有効かする。
                If CanNoAuthPrintFilter = False Then
                    ' There are three outcomes. When the caller says the filter cannot be used, or
                    ' the no-auth-print mode is off, the whole range settings object is dropped.
                    ' When the mode is on but IsIPFilterAllow is False, only the address list is
                    ' dropped. In the last two branches IPAddressRangeSettings must not be
                    ' Nothing; otherwise the exception is caught and the method returns an empty
                    ' string.
                    setting.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    'IP禁止フィルタ設定モードが無効の場合は同時に削除
                    If setting.CommonMode.IsNoAuthPrintOn = False Then
                        setting.CommonMode.IPAddressRangeSettings = Nothing
                    Else
                        '不正アクセスユーザー操作許可が許可アドレスのみ以外の場合には削除
                        If setting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow = False Then
                            setting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                        End If
                    End If
                End If

                '■AuthMode関連
                If setting.AuthMode.AuthType = "None" Then
                    If setting.AuthMode.AssignedAuthUser Is Nothing OrElse setting.AuthMode.AssignedAuthUser.Length = 0 Then
                        ' With no authentication, a missing or zero-length assigned user defaults
                        ' to "0"; a non-empty value such as "3" is kept as it is.
                        setting.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                '認証制御状態通知機能 設定_サーバ機能制限設定
                GetConvertToServerFunctionSetting(setting.AuthMode.ServerSetting)

                '■サーバー設定関連
                With setting.AuthMode.ServerSetting
                    '利用する認証チケット-再利用時間(分)の数値チェック
                    Dim Val As Integer = 0
                    ' The ticket is kept only when ReusableTime parses as an integer from 1 to
                    ' 600. "30" keeps it, while "0", "601", "abc" and "" remove the whole ticket
                    ' element. VB string equality treats Nothing like "", so a missing value also
                    ' removes it. ActiveDirectoryTicket itself must exist, or the caught exception
                    ' empties the result.
                    If .ActiveDirectoryTicket.ReusableTime = "" Then
                        .ActiveDirectoryTicket = Nothing

                    ElseIf Integer.TryParse(.ActiveDirectoryTicket.ReusableTime, Val) Then
                        If Not (1 <= Val AndAlso Val <= 600) Then '1 <= VAL <= 600
                            .ActiveDirectoryTicket = Nothing
                        End If
                    Else
                        .ActiveDirectoryTicket = Nothing
                    End If

                    '要素の貸出し
                    .ActiveDirectoryDomain = Nothing
                    ' These members are cleared whatever the input holds, so they never reach the
                    ' generated message.
                    .NtlmDomain = Nothing
                    .NdsTree = Nothing
                    .NdsContext = Nothing
                    .ServerType = Nothing

                End With

                '別画面で設定するモードホームのアドレス登録・編集を許可をしない場合
                If setting.AuthMode.EnableHomeAddress Is Nothing OrElse setting.AuthMode.EnableHomeAddress = "" Then
                    ' Both Nothing and "" end as Nothing, so an empty home-address permission and
                    ' an absent one produce the same message.
                    setting.AuthMode.EnableHomeAddress = Nothing
                End If

                'アドレス帳やワンタッチなどの登録済み宛先から選択して指定可能 
                If setting.AuthMode.SendAddressLimit Is Nothing OrElse setting.AuthMode.SendAddressLimit = "" Then
                    ' This is the same normalization as for EnableHomeAddress: an empty
                    ' send-address limit becomes Nothing.
                    setting.AuthMode.SendAddressLimit = Nothing
                End If

                '認証情報を保持する が無効の場合、再接続は無効とする 
                If setting.AuthMode.IsAuthenticationCash = False Then
                    ' Without cached authentication the whole reconnect block is removed. With it,
                    ' IntervalTime survives only when ServerReconnect is exactly "Interval", so
                    ' any other mode is sent without an interval. ServerReconnectSetting must
                    ' exist in that second case, or the caught exception turns the result into an
                    ' empty string.
                    setting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing

                ElseIf Not setting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect = "Interval" Then
                    '【繰り返し】No,i の容量
                    setting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                End If

                ' Only DeviceAndServer and Server keep PrintEasyAuthentication and AuthDataSearch
                ' with their server details. Every other type loses the PrintEasyAuthentication
                ' server block and the whole AuthDataSearch object.
                If setting.AuthMode.AuthType = "DeviceAndServer" OrElse _
                   setting.AuthMode.AuthType = "Server" Then
                    'PrintEasyAuth
                    With setting.PrintEasyAuthentication
                        ' A disabled feature sends no server block. When it is enabled, empty
                        ' strings are turned into Nothing field by field, and the SSL port is
                        ' dropped while SSL is off.
                        If Not .IsEnable Then
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then
                                    .ServerAddress = Nothing
                                End If
                                If String.IsNullOrEmpty(.SearchAttribute) Then
                                    .SearchAttribute = Nothing
                                End If
                                ' LdapUser may be absent; its password and domain are normalized
                                ' only when it exists.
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
                        End If

                    End With

                    'ユーザ照合
                    With setting.AuthDataSearch
                        If Not .IsEnable Then
                            ' This follows the same pruning as the PrintEasyAuthentication block,
                            ' plus the user-name attribute rule below.
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then
                                    .ServerAddress = Nothing
                                End If
                                ' The user-name attribute is kept only when GetUserName is exactly
                                ' "UserName" (case-sensitive); any other value, including Nothing,
                                ' drops it.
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
                        End If
                    End With
                Else
                    '認証方式が認証サーバ以外の時はPrintEasyAuthenticationを外す
                    setting.PrintEasyAuthentication.ServerSetting = Nothing
                    ' AuthDataSearch is removed whole here, whereas PrintEasyAuthentication keeps
                    ' its other members and loses only its server block.
                    setting.AuthDataSearch = Nothing
                End If

                '認証方式-デフォルト認証方式の値チェック
                If setting.AuthMode.AuthType = "MiddleServer" Then
                    'ミドルサーバ認証のときは削除
                    setting.AuthMode.DefaultAuthType = Nothing
                End If

                With setting.AuthMode
                    ' This applies to every authentication type: these three members are dropped,
                    ' and OverWriteUserInfo is always sent as "On", overriding whatever the caller
                    ' set. The Replace calls further down strip any empty element the serialized
                    ' text still carries for them.
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    .OverWriteUserInfo = "On"
                End With


                'AuthTypeが認証サーバーでない場合デフォルト認証種別を空にする
                If Not setting.AuthMode.AuthType.Equals("DeviceAndServer") AndAlso
                   Not setting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    ' Together with the MiddleServer check above, DefaultAuthType survives only
                    ' for DeviceAndServer and DeviceAndExtServer. AuthType must not be Nothing
                    ' here, since Equals is called on it.
                    setting.AuthMode.DefaultAuthType = Nothing
                End If
                '外部サーバー割り当て設定を空にする
                If Not setting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    ' External server allocation is kept only for DeviceAndExtServer.
                    setting.AuthMode.ExtServerAllocation = Nothing
                End If

                '認証サーバー情報の不要な項目を取り除く
                normalizeEmptyAuthServer(setting.AuthMode.ServerSetting)

                ' Serialization runs after all object pruning, so the members set to Nothing above
                ' shape the XML. Everything after this line edits that text, and the text must
                ' stay well-formed because appendArraySizeTag parses it again.
                xmlsetting = CXmlSerializeUtility.GetSerializedXml(setting, GetType(Device.UserAuth.CAuthSetting), MessageNamespace)

                'ArraySize要素の付加
                xmlsetting = appendArraySizeTag(xmlsetting, "ActiveDirectoryDomainInfo")
                ' Each appendArraySizeTag call reparses the text. If an earlier call returns an
                ' empty string, the next LoadXml throws, and this method's catch returns an empty
                ' string.
                xmlsetting = appendArraySizeTag(xmlsetting, "AuthenticationServerInfo")
                xmlsetting = delTag(xmlsetting, "PublicUserSetting")
                '独自処理（サーバー設定）
                xmlsetting = xmlsetting.Replace("<AuthenticationServerInfoList />", "")
                ' Empty elements are removed by exact text match, so only the self-closing form
                ' <Name /> is affected; an element written as <Name></Name> or with attributes
                ' stays in place.
                xmlsetting = xmlsetting.Replace("<ActiveDirectoryDomain />", "")
                xmlsetting = xmlsetting.Replace("<AuthenticationWithPassword />", "")

                ' These steps come in pairs for the function limits: the empty legacy element is
                ' removed, then the rename changes both opening and closing tag names, e.g.
                ' <EnableCopy2>true</EnableCopy2> becomes <Copy>true</Copy>. Before this,
                ' GetConvertToServerFunctionSetting has cleared the legacy member and mapped
                ' All/Off to true/false.
                xmlsetting = xmlsetting.Replace("<EnablePrint />", "")
                xmlsetting = xmlsetting.Replace("EnablePrint2", "Print")
                xmlsetting = xmlsetting.Replace("<EnableScan />", "")
                xmlsetting = xmlsetting.Replace("EnableScan2", "Scan")
                xmlsetting = xmlsetting.Replace("<EnablePrintSend />", "")
                xmlsetting = xmlsetting.Replace("EnablePrintSend2", "PrintSend")
                xmlsetting = xmlsetting.Replace("<EnableCopy />", "")
                xmlsetting = xmlsetting.Replace("EnableCopy2", "Copy")
                xmlsetting = xmlsetting.Replace("<EnableFaxSend />", "")
                xmlsetting = xmlsetting.Replace("EnableFaxSend2", "Fax")
                ' These renames strip the Enable prefix without removing an empty element first,
                ' e.g. <EnableBox>…</EnableBox> becomes <Box>…</Box>.
                xmlsetting = xmlsetting.Replace("EnableBox", "Box")
                xmlsetting = xmlsetting.Replace("EnableScanToUsb", "ScanToUsb")
                xmlsetting = xmlsetting.Replace("EnableAddressManualInput", "AddressManualInput")
                xmlsetting = xmlsetting.Replace("EnableWebBrowser", "WebBrowser")
                xmlsetting = xmlsetting.Replace("EnableMobilePrint", "MobilePrint")
                xmlsetting = xmlsetting.Replace("EnableUsbRead", "UsbRead")

                ' Removes an LdapUser element that has no content left after the pruning above.
                xmlsetting = xmlsetting.Replace("<LdapUser />", "")

                ' Removes an empty ExtServerAllocation element; that member was set to Nothing
                ' above for every type except DeviceAndExtServer.
                xmlsetting = xmlsetting.Replace("<ExtServerAllocation />", "")

                xmlsetting = xmlsetting.Replace("<AuthCasheFunction />", "")
                xmlsetting = xmlsetting.Replace("<CounterManagement />", "")
                xmlsetting = xmlsetting.Replace("<CounterLimit />", "")
                xmlsetting = xmlsetting.Replace("<OverWriteUserInfo />", "")
                'IP禁止フィルタ設定
                xmlsetting = xmlsetting.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                ' The IP range child elements are rewritten without the xmlns="CommonMode"
                ' attribute; only opening tags carrying exactly that attribute are changed.
                xmlsetting = xmlsetting.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                xmlsetting = xmlsetting.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")
                ' This runs after the namespace removals, so the reparsed document sees the final
                ' element forms. The AddressRange count is inserted once, as the first child of
                ' the first match's parent; with no range list, nothing is added.
                xmlsetting = appendArraySizeTag(xmlsetting, "AddressRange")

                Return xmlsetting

            Catch ex As Exception
                ' Any exception in pruning, serialization or text editing reaches the caller only
                ' as an empty string.
                Return ""

            Finally
                'リソースの解放
                If sw IsNot Nothing Then
                    ' The writer is closed on every exit path, including both Return statements
                    ' above.
                    sw.Close()
                End If
            End Try
        End Function

        ''' <summary>
        ''' 認証サーバ機能制限の予約文字(All/Off)をtrue/falseへ変換する。
        ''' </summary>
        ''' <param name="serverSetting"></param>
        Private Shared Sub GetConvertToServerFunctionSetting(serverSetting As Device.UserAuth.Parameter.CServerSetting)
            ' Returns silently when there is no server setting or no function limit, so callers
            ' need no null check.
            If serverSetting Is Nothing Then
                Return
            End If
            If serverSetting.FunctionLimit Is Nothing Then
                Return
            End If
            Try
                With serverSetting.FunctionLimit

                    ' For each of the five functions, the legacy member is cleared and the
                    ' reserved word in the second member is mapped: "All" becomes "true" and "Off"
                    ' becomes "false". The comparison is case-sensitive, so "all" is not
                    ' converted. GetAuthSettingMessage later renames the tag, so EnableCopy2 "All"
                    ' ends up as <Copy>true</Copy>.
                    .EnableCopy = Nothing
                    ' Values other than All and Off, including Nothing, are left as they are.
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

            End Try
        End Sub

        ''' <summary>
        ''' クライアントから渡された認証サーバ制限は主に予約文字とTRUE/FALSEで意味が異なる。
        ''' ここではTRUE/FALSEから予約文字へ変換する。
        ''' </summary>
        ''' <param name="serverSetting"></param>
        Private Shared Sub SetConvertToServerFunctionSetting(serverSetting As Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then
                Return
            End If
            If serverSetting.FunctionLimit Is Nothing Then
                Return
            End If
            Try
                ' tureString is overwritten by every TryParse call, so no result carries into the
                ' next field. Boolean.TryParse ignores case and surrounding blanks, so "TRUE"
                ' becomes "All" and " false " becomes "Off". Values that do not parse, including
                ' Nothing, "All" and "Off", are left unchanged, so calling this twice gives the
                ' same result. Unlike the forward conversion, the legacy members are not cleared.
                Dim tureString As Boolean = False
                With serverSetting.FunctionLimit
                    If Boolean.TryParse(.EnableCopy2, tureString) Then
                        If tureString Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableScan2, tureString) Then
                        If tureString Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrintSend2, tureString) Then
                        If tureString Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnableFaxSend2, tureString) Then
                        If tureString Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If

                    If Boolean.TryParse(.EnablePrint2, tureString) Then
                        If tureString Then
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
        ''' 外部認証サーバをデバイスに送信するための整形処理
        ''' </summary>
        ''' <param name="serverSetting">認証情報オブジェクト(外部認証サーバは必要な情報がserver type毎に異なる。)</param>
        ''' <remarks></remarks>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As Device.UserAuth.Parameter.CServerSetting)
            ' Works in place: it normalizes the two scalar fields first, then rebuilds
            ' AuthenticationServerInfoList so that each in-use entry carries only the detail block
            ' for its own server type.
            If serverSetting Is Nothing Then
                Return
            End If

            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If

            ' An empty DefaultServer and "0" both mean no default and become Nothing; another
            ' value such as "2" is kept unless the loop below blanks that server.
            If String.Empty.Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            ElseIf "0".Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            End If

            ' With no list, the scalar normalization above is all that applies.
            If serverSetting.AuthenticationServerInfoList Is Nothing Then
                Return
            End If

            Dim originalAuthServer As Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' The list is copied and then cleared, so items can be re-added while iterating the
            ' copy. Both branches add each item back once, in order, so the list keeps its length
            ' and order.
            Dim originalAuthServerInfoList As Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy
            serverSetting.AuthenticationServerInfoList.Clear()

            Dim serverInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo
            For Each serverInfo In originalAuthServerInfoList
                If serverInfo.IsEntryInfo Then
                    ' The snapshot is taken before the four detail blocks are cleared, so the
                    ' matching block can be restored from it afterwards.
                    originalAuthServer = serverInfo.Copy

                    serverInfo.ActiveDirectoryInfo = Nothing
                    serverInfo.LdapServerInfo = Nothing
                    serverInfo.NdsInfo = Nothing
                    serverInfo.NtlmInfo = Nothing

                    'サーバ情報の中で必要な情報のみにする / 他の認証サーバデータを引き継がない
                    Select Case serverInfo.WhatIsMyServerType
                        ' Only the block matching WhatIsMyServerType is restored; a server type
                        ' not listed here leaves all four blocks Nothing. Both Nds types restore
                        ' NdsInfo.
                        Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            serverInfo.ActiveDirectoryInfo = originalAuthServer.ActiveDirectoryInfo


                        Case Device.Common.CEnumDefine.AuthServerType.LDAP
                            serverInfo.LdapServerInfo = originalAuthServer.LdapServerInfo

                            ' An LDAP entry needs LdapServerInfo present, or the exception empties
                            ' the message built by GetAuthSettingMessage. Blank strings become
                            ' Nothing: "  " is cleared while "389" is kept.
                            With serverInfo.LdapServerInfo
                                ' A value with only blanks is treated as empty.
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

                        Case Device.Common.CEnumDefine.AuthServerType.Nds, Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            serverInfo.NdsInfo = originalAuthServer.NdsInfo

                        Case Device.Common.CEnumDefine.AuthServerType.NTLM
                            serverInfo.NtlmInfo = originalAuthServer.NtlmInfo

                        Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                            serverInfo.NtlmInfo = originalAuthServer.NtlmInfo

                    End Select

                    serverSetting.AuthenticationServerInfoList.Add(serverInfo)

                Else
                    originalAuthServer = serverInfo.Copy

                    ' An entry not in use is still sent, but only with Entry "false", EditFlag
                    ' Modified and the fields not cleared here, such as its Index.
                    serverInfo.Entry = "false"

                    serverInfo.ActiveDirectoryInfo = Nothing
                    serverInfo.LdapServerInfo = Nothing
                    serverInfo.NdsInfo = Nothing
                    serverInfo.NtlmInfo = Nothing

                    serverInfo.ServerName = Nothing
                    serverInfo.ServerType = Nothing
                    serverInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified '0指定

                    serverSetting.AuthenticationServerInfoList.Add(serverInfo)

                    '削除したサーバがデフォルトの場合はデフォルトを消す
                    If originalAuthServer.Index = serverSetting.DefaultServer Then
                        ' Index is read from the snapshot. When the cleared server has the same
                        ' Index as DefaultServer, no default remains.
                        serverSetting.DefaultServer = Nothing
                    End If
                End If
            Next

            'サーバー情報の中身無ければデフォルトを消す
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                ' Since every item is re-added, the list is empty here only when it arrived empty.
                serverSetting.DefaultServer = Nothing
            End If

        End Sub

        ''' <summary>
        ''' XMLの指定した名前の要素の数をArraySize要素として付加する
        ''' </summary>
        ''' <param name="sourceXml">元のxml</param>
        ''' <param name="recordName">配列の要素名</param>
        ''' <returns>変換後のxml</returns>
        ''' <remarks></remarks>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim xmlDoc As XmlDocument
            Dim nods As XmlNodeList
            Dim pnode As XmlNode
            Dim sizeElem As XmlElement

            xmlDoc = New XmlDocument
            ' LoadXml sits outside the Try, so malformed or empty input throws to the caller; only
            ' failures in the search and insertion return an empty string.
            xmlDoc.LoadXml(sourceXml)

            Try
                ' The count covers every element of that name at any depth, but ArraySize goes
                ' only under the parent of the first match, as its first child. For example, three
                ' AddressRange elements in one list produce <ArraySize>3</ArraySize> before the
                ' first of them. With no match, the reparsed text is returned without an
                ' ArraySize.
                nods = xmlDoc.SelectNodes("//" + recordName)
                If nods.Count > 0 Then
                    pnode = nods(0).ParentNode
                    sizeElem = xmlDoc.CreateElement("ArraySize")
                    sizeElem.InnerText = nods.Count.ToString()
                    pnode.InsertBefore(sizeElem, pnode.FirstChild)
                End If

                Return xmlDoc.InnerXml

            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region


#End Region


#Region "環境制約取得 LicenceSetting"

        ''' <summary>
        ''' 環境制約取得 ReferLicence Request用
        ''' </summary>
        ''' <param name="ReferLicenceSetting">ライセンス許可設定オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージ定義のnamespace</param>
        ''' <returns>Request Message</returns>
        ''' <remarks></remarks>
        Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String

            Dim builder As StringBuilder
            Dim ReferLicenceGroupString As String
            Dim ArraySizeTag As String
            Dim setting As Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy()

            '設定文字列テンプレート
            Dim format As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            ArraySizeTag = "<ArraySize>{0}</ArraySize>"

            Try

                builder = New StringBuilder()

                '設定文字列生成
                builder.Append("<ReferLicence>")
                builder.Append("<ReferLicenceGroupList>")
                ' ArraySize is written first from the list count, then one ReferLicenceGroup per
                ' item in list order. An empty list gives <ArraySize>0</ArraySize> and no groups,
                ' and a Nothing list ends in an empty string through the catch.
                builder.Append(String.Format(ArraySizeTag, ReferLicenceSetting.ReferLicenceGroupList.Count))
                For Each ReferLicenceGroupObj As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    ' Only the group name goes through ToSafeHtml; number and level are formatted
                    ' as they are. For example, number 1 and level 2 give
                    ' <ReferGroupNo>1</ReferGroupNo> and
                    ' <ReferPossibleLevel>2</ReferPossibleLevel> around the name returned by
                    ' ToSafeHtml.
                    ReferLicenceGroupString = String.Format(format, ReferLicenceGroupObj.ReferGroupNo, ToSafeHtml(ReferLicenceGroupObj.ReferGroupName), ReferLicenceGroupObj.ReferPossibleLevel)
                    builder.Append(ReferLicenceGroupString)
                Next
                builder.Append("</ReferLicenceGroupList>")
                builder.Append("</ReferLicence>")
                Return builder.ToString

            Catch ex As Exception
                Return ""

            Finally
            End Try
        End Function

#End Region

#Region "本体情報情報取得 System DetailInfo"

        ''' <summary>
        ''' 本体情報情報取得 System DetailInfo Request用
        ''' </summary>
        ''' <param name="DeviceGeneralInfo">取得結果オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージ定義のnamespace</param>
        ''' <returns>Request Message</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DataObjectV55.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal MessageNamespace As String) As String

            ' There is no Try here, so a Nothing GeneralContact or UserContanct throws to the
            ' caller. Element order is fixed, and every value, URLs included, passes through
            ' ToSafeHtml before being placed between its tags.
            Dim builder As StringBuilder = New StringBuilder()

            builder.Append("<System>")

            builder.Append("<GeneralContact>")
            builder.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            builder.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            builder.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            builder.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            builder.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            builder.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            builder.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            'v3
            builder.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            builder.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            builder.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            builder.Append("</GeneralContact>")

            builder.Append("<UserContact>")
            builder.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            builder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            builder.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            builder.Append(String.Format("<InternalNumber>{0}</InternalNumber>", ToSafeHtml(DeviceGeneralInfo.UserContanct.InternalNumber)))
            builder.Append("</UserContact>")

            builder.Append("</System>")

            Return builder.ToString()

        End Function

#End Region

#Region "設定変更 記録設定"

        ''' <summary>
        ''' 設定変更 データ記録設定Scan Request用
        ''' </summary>
        ''' <param name="Scan">書込設定Objクラス</param>
        ''' <param name="MessageNamespace">メッセージ定義のnamespace</param>
        ''' <returns>Request Message</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As DataObjectV55.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String

            ' Only AnyString is passed through ToSafeHtml; every other value is formatted as it
            ' stands. There is no Try, so a missing nested object such as ScanFunction, ScanToUsb
            ' or ScanFileNameSetting throws to the caller.
            Dim builder As StringBuilder = New StringBuilder()

            builder.Append("<Scan>")
            builder.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            '白黒圧縮方式
            builder.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            'カラー/グレースケール圧縮方式
            builder.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            'コンパクトPDF画質設定
            builder.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            'USB設定
            builder.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            'OCR設定
            builder.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            '図形の背景を白にする
            builder.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            'Pdf_A設定
            builder.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            '閲覧開始時の表示ページを1ページにする
            builder.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            'スキャンファイルファイル名設定
            builder.Append("<ScanFileNameSetting>")
            builder.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            builder.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' AnyString is written only when AddString is exactly "AnyString", as a third child
            ' after FunctionInitial and AddString. AddString must not be Nothing, since Equals is
            ' called on it.
            If (Scan.ScanFileNameSetting.AddString.Equals("AnyString")) Then
                builder.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            builder.Append("</ScanFileNameSetting>")
            '透過テキスト付きPDF設定
            builder.Append("<SearchablePdfFileNameCreate>")
            builder.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            ' Enable is always written, but MaxLength and FileNameConfirm follow only when
            ' IsEnable is True, so a disabled setting sends its Enable element alone inside
            ' SearchablePdfFileNameCreate.
            If (Scan.SearchablePdfFileNameCreate.IsEnable) Then
                builder.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                builder.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            builder.Append("</SearchablePdfFileNameCreate>")
            builder.Append("</Scan>")
            Return builder.ToString()
        End Function


#End Region

    End Class
End Namespace
