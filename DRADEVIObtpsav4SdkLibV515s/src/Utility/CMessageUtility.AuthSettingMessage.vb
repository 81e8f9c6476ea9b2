' Builds the XML strings sent to the device firmware from settings data objects. For
' authentication settings, it copies the object and prunes it by setting unwanted members to
' Nothing. It then rebuilds the server list in normalizeEmptyAuthServer, serializes the result,
' adds ArraySize elements with appendArraySizeTag, and renames or removes tags with plain string
' replacement. The order matters: function-limit values are converted to "true"/"false" before
' pruning, the server list is normalized after pruning, and the text edits run only after
' serialization. The licence, system and scan messages are built by hand with StringBuilder, and
' user-entered text goes through ToSafeHtml. The auth and licence builders return "" when an
' exception reaches their Catch, while the system and scan builders have no Catch, so their
' exceptions reach the caller.
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Make XML for FW メソッド群"

        ''' <summary>
        ''' <para>公開日：2014年1月</para>
        ''' <para>Authentication設定時、認証関連プロパティにある値をxmlにシリアライズする</para>
        ''' </summary>
        ''' <param name="AuthSetting">設定時、認証関連プロパティにある値</param>
        ''' <param name="MessageNamespace">XML Namespace</param>
        ''' <returns>Authentication設定時FWに渡すxml文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthSettingMessage( _
        ByVal AuthSetting As DataObjectV515s.Device.UserAuth.CAuthSetting, _
        ByVal MessageNamespace As String) As String

            Dim XmlSerializedString As String
            Dim writer As New System.IO.StringWriter
            Dim objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting
            ' The pruning below edits only this copy, so the caller's AuthSetting keeps its
            ' values. Any exception from the copy is raised before the Try, so it reaches the
            ' caller instead of becoming an empty string.
            objAuthSetting = AuthSetting.Copy()

            Try
                '#### 振り分け処理、並び順 ####
                '   01：共通モード設定
                '   02：認証のモード設定
                '   03：プリントイージー設定
                '   04：データ検索設定
                '   05：要素の削除
                '   06：末端タグ補正（Attrの補完）
                '   07：XMLシリアライズ

                '#### 01：共通モード設定 ####
                '   ログアウト設定が空の場合は削除する
                If String.Empty.Equals(objAuthSetting.CommonMode.LogOutSetting) Then
                    ' In this method, an element is dropped from the serialized output by setting
                    ' its member to Nothing, as the step headings describe. An empty string would
                    ' otherwise still produce an element.
                    objAuthSetting.CommonMode.LogOutSetting = Nothing
                End If

                '#### 02：認証のモード設定の処理 ####
                '   認証方式が、なし（None）の場合、登録ユーザー固定をなし（0）に設定する
                If objAuthSetting.AuthMode.AuthType = "None" Then
                    ' A value is only filled in when none is given. With AuthType "None", an
                    ' AssignedAuthUser of "" becomes "0", while an explicit "1" is kept as it is.
                    If objAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse objAuthSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                        objAuthSetting.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                ' This must run before serialization. It replaces the "All"/"Off" values of the
                ' Enable*2 function-limit members with "true"/"false" and clears the plain Enable*
                ' members. The Replace calls after serialization then rename the Enable*2
                ' elements.
                GetConvertToServerFunctionSetting(objAuthSetting.AuthMode.ServerSetting)

                With objAuthSetting.AuthMode.ServerSetting
                    ' ReusableTime is kept only when it parses as an integer from 1 to 600. For
                    ' example, "300" is kept, while "", "0", "601" and "abc" each remove the whole
                    ' ActiveDirectoryTicket element. A Nothing ActiveDirectoryTicket or
                    ' ServerSetting throws here, and the Catch turns that into "".
                    Dim reusableTime As Integer = 0
                    ' チケット再利用時間が空または範囲外(1～600)の場合は削除する
                    If .ActiveDirectoryTicket.ReusableTime = "" Then
                        .ActiveDirectoryTicket = Nothing
                    ElseIf Integer.TryParse(.ActiveDirectoryTicket.ReusableTime, reusableTime) Then
                        If 1 > reusableTime OrElse reusableTime > 600 Then
                            .ActiveDirectoryTicket = Nothing
                        End If
                    Else
                        .ActiveDirectoryTicket = Nothing
                    End If

                    ' These five members are cleared for every input, so whatever the caller put
                    ' in them is never sent. This also means the ServerType check in
                    ' normalizeEmptyAuthServer always finds Nothing.
                    .ActiveDirectoryDomain = Nothing
                    .NtlmDomain = Nothing
                    .NdsTree = Nothing
                    .NdsContext = Nothing
                    .ServerType = Nothing
                End With

                If objAuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse objAuthSetting.AuthMode.EnableHomeAddress = "" Then
                    objAuthSetting.AuthMode.EnableHomeAddress = Nothing
                End If

                If objAuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse objAuthSetting.AuthMode.SendAddressLimit = "" Then
                    objAuthSetting.AuthMode.SendAddressLimit = Nothing
                End If

                '   サーバーのキャッシュがOFFの場合は再接続設定を削除、インターバルではない場合はインターバル時間を削除する
                If Not objAuthSetting.AuthMode.IsAuthenticationCash Then
                    objAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                ElseIf objAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval" Then
                    objAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                End If

                ' Only the "DeviceAndServer" and "Server" auth types keep print-easy and
                ' data-search server details. For any other type, the Else branch removes the
                ' print-easy ServerSetting but keeps the rest of PrintEasyAuthentication, and
                ' removes AuthDataSearch entirely.
                If objAuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse objAuthSetting.AuthMode.AuthType = "Server" Then
                    '#### 03：プリントイージー設定の処理 ####
                    With objAuthSetting.PrintEasyAuthentication
                        If Not .IsEnable Then
                            ' When disabled, only the server block is removed, and the enable flag
                            ' itself is still serialized.
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then
                                    .ServerAddress = Nothing
                                End If
                                If String.IsNullOrEmpty(.SearchAttribute) Then
                                    .SearchAttribute = Nothing
                                End If
                                ' A Nothing LdapUser is skipped here. An LdapUser that serializes
                                ' as an empty element is removed later by the "<LdapUser />"
                                ' replacement.
                                If .LdapUser IsNot Nothing Then
                                    If String.IsNullOrEmpty(.LdapUser.Password) Then
                                        .LdapUser.Password = Nothing
                                    End If
                                    If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                        .LdapUser.DomainName = Nothing
                                    End If
                                End If
                                If Not .IsSslOn Then
                                    ' The SSL port is sent only when SSL is on, so a port entered
                                    ' while SSL is off is discarded.
                                    .SslPortNo = Nothing
                                End If
                            End With
                        End If
                    End With

                    '#### 04：データ検索の処理 ####
                    With objAuthSetting.AuthDataSearch
                        If Not .IsEnable Then
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then
                                    .ServerAddress = Nothing
                                End If
                                ' The comparison is exact and case-sensitive. UserNameAttribute
                                ' survives only when GetUserName equals "UserName", and a Nothing
                                ' GetUserName also removes it.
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
                        End If
                    End With
                Else
                    ' PrintEasyAuthentication is expected to be non-Nothing here. If it is
                    ' Nothing, the exception is caught and the method returns "".
                    objAuthSetting.PrintEasyAuthentication.ServerSetting = Nothing
                    objAuthSetting.AuthDataSearch = Nothing
                End If

                '#### 05：要素の削除の処理 ####
                normalizeEmptyAuthServer(objAuthSetting.AuthMode.ServerSetting)

                '#### 06：末端タグ補正（Attrの補完）の処理 ####
                '   特に処理なし

                ''7) XmlのSerializeはBO（DataObject)に定義したMessageNamespaceナ名前空間を指定して行う。
                XmlSerializedString = CXmlSerializeUtility.GetSerializedXml(objAuthSetting, GetType(DataObjectV515s.Device.UserAuth.CAuthSetting), MessageNamespace)

                ' 配列の数を示すタグの追加
                XmlSerializedString = appendArraySizeTag(XmlSerializedString, "ActiveDirectoryDomainInfo")
                XmlSerializedString = appendArraySizeTag(XmlSerializedString, "AuthenticationServerInfo")

                ' PublicUserSetting is removed from the text only after both ArraySize tags have
                ' been inserted by reparsing the document.
                XmlSerializedString = delTag(XmlSerializedString, "PublicUserSetting")
                ' Each Replace is an ordinal, case-sensitive substring replacement over the whole
                ' text, including element values. The empty-element patterns only match the exact
                ' form with a space before "/>". For example, "<EnableCopy2>true</EnableCopy2>"
                ' becomes "<Copy>true</Copy>", and every occurrence of "EnableBox" in any name or
                ' value becomes "Box".
                XmlSerializedString = XmlSerializedString.Replace("<AuthenticationServerInfoList />", "")      'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("<ActiveDirectoryDomain />", "")             'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("<AuthenticationWithPassword />", "")        'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("<EnablePrint />", "")               'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("EnablePrint2", "Print")              '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("<EnableScan />", "")                 'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("EnableScan2", "Scan")                '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("<EnablePrintSend />", "")            'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("EnablePrintSend2", "PrintSend")      '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("<EnableCopy />", "")                 'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("EnableCopy2", "Copy")                '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("<EnableFaxSend />", "")              'EntityがNothing(空)の場合、Valueタグ削除
                XmlSerializedString = XmlSerializedString.Replace("EnableFaxSend2", "Fax")              '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("EnableBox", "Box")                   '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("EnableScanToUsb", "ScanToUsb")                                    '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("EnableAddressManualInput", "AddressManualInput")                                    '要素名の変換

                XmlSerializedString = XmlSerializedString.Replace("EnableWebBrowser", "WebBrowser")    '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("EnableMobilePrint", "MobilePrint")    '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("EnableUsbRead", "UsbRead")   '要素名の変換
                XmlSerializedString = XmlSerializedString.Replace("<LdapUser />", "")
                Return XmlSerializedString

            Catch ex As Exception
                ' A failure in any of the pruning, serialization or text-editing steps gives the
                ' caller an empty string instead of an exception.
                Return ""
            Finally
                If Not writer Is Nothing Then
                    writer.Close()
                End If
            End Try

        End Function

        ''' <summary>
        ''' Server Setting Copy削除時
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV515s.Device.UserAuth.Parameter.CServerSetting)

            ' Both guards make the conversion a no-op when there is no server setting or no
            ' function limit, so callers need no checks of their own.
            If serverSetting Is Nothing Then Return

            If serverSetting.FunctionLimit Is Nothing Then Return

            Try
                ' For each of the five functions, the plain Enable* member is cleared. The
                ' Enable*2 member then maps "All" to "true" and "Off" to "false", and any other
                ' value passes through unchanged. The single Try covers all five, so if one
                ' Enable*2 is Nothing, Equals throws and the rest stay unconverted. For example,
                ' if EnableScan2 is Nothing, Copy is converted, EnableScan is cleared, and
                ' PrintSend, Fax and Print keep their old values.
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
        ''' FunctionFileterの変換
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As DataObjectV515s.Device.UserAuth.Parameter.CServerSetting)

            ' This maps the other way: a value that Boolean.TryParse accepts ("true"/"false" in
            ' any case, with surrounding spaces) becomes "All" or "Off". Values it rejects,
            ' including Nothing, stay as they are without an exception. The plain Enable* members
            ' that the forward conversion cleared are not restored.
            If serverSetting Is Nothing Then Return

            If serverSetting.FunctionLimit Is Nothing Then Return

            Try
                Dim result As Boolean = False
                With serverSetting.FunctionLimit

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

        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV515s.Device.UserAuth.Parameter.CServerSetting)
            ' The early return happens before any member is read, so a Nothing setting leaves
            ' nothing to normalize.
            If serverSetting Is Nothing Then Return    ' Nothing 対応

            ' Authentication Settings、Server Settings, 認証関連
            ' Server Type
            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If

            ' Default Server
            If String.Empty.Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            ElseIf "0".Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            End If

            ' With no list, DefaultServer keeps the value settled above, and the list-based checks
            ' below are skipped.
            If serverSetting.AuthenticationServerInfoList Is Nothing Then Return
            Dim Backup As DataObjectV515s.Device.UserAuth.Parameter.CAuthenticationServerInfoList
            ' The loop enumerates the copy while the real list is cleared and refilled. This keeps
            ' the items in their original order and avoids changing the collection that is being
            ' enumerated.
            Backup = serverSetting.AuthenticationServerInfoList.Copy

            Dim cp As DataObjectV515s.Device.UserAuth.Parameter.CAuthenticationServerInfo
            serverSetting.AuthenticationServerInfoList.Clear()

            For Each authenticationServerInfo As DataObjectV515s.Device.UserAuth.Parameter.CAuthenticationServerInfo In Backup
                ' cp keeps the details so that all four detail blocks can be cleared and only the
                ' one matching WhatIsMyServerType restored. For example, an LDAP entry keeps
                ' LdapServerInfo while its ActiveDirectoryInfo, NdsInfo and NtlmInfo become
                ' Nothing.
                If authenticationServerInfo.IsEntryInfo Then
                    cp = authenticationServerInfo.Copy
                    authenticationServerInfo.ActiveDirectoryInfo = Nothing
                    authenticationServerInfo.LdapServerInfo = Nothing
                    authenticationServerInfo.NdsInfo = Nothing
                    authenticationServerInfo.NtlmInfo = Nothing

                    Select Case authenticationServerInfo.WhatIsMyServerType
                        Case DataObjectV515s.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            authenticationServerInfo.ActiveDirectoryInfo = cp.ActiveDirectoryInfo

                        Case DataObjectV515s.Device.Common.CEnumDefine.AuthServerType.LDAP
                            authenticationServerInfo.LdapServerInfo = cp.LdapServerInfo

                            ' 空文字のプロパティは削除する。
                            With authenticationServerInfo.LdapServerInfo
                                ' Whitespace-only counts as empty. LdapServerInfo must be
                                ' non-Nothing, or the exception propagates and
                                ' GetAuthSettingMessage returns "".
                                If String.IsNullOrWhiteSpace(authenticationServerInfo.LdapServerInfo.TimeOut) Then
                                    ' For example, a TimeOut of "  " is removed while a PortNo of
                                    ' "389" is kept.
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authenticationServerInfo.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authenticationServerInfo.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With

                        ' NDS and NDS-over-TCP/IP share NdsInfo, and the Ntlm and Ntlmv2 cases
                        ' below both restore NtlmInfo.
                        Case DataObjectV515s.Device.Common.CEnumDefine.AuthServerType.NDS _
                            , DataObjectV515s.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            authenticationServerInfo.NdsInfo = cp.NdsInfo

                        Case DataObjectV515s.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            authenticationServerInfo.NtlmInfo = cp.NtlmInfo

                        Case DataObjectV515s.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            authenticationServerInfo.NtlmInfo = cp.NtlmInfo

                        ' A server type matched by no case leaves the entry with all four detail
                        ' blocks Nothing.
                        Case Else
                            ' 指定必要なし。
                    End Select

                    serverSetting.AuthenticationServerInfoList.Add(authenticationServerInfo)
                Else

                    ' A non-entry server is still added to the list, but only its index survives.
                    ' Its name, type and details are cleared, and EditFlag marks it as not
                    ' registered, so the firmware receives a placeholder for that slot.
                    cp = authenticationServerInfo.Copy
                    authenticationServerInfo.Entry = "false"    'パラメータが異なるため、ここで補正を行う。(False で指定)

                    ' 詳細は削除（空にする）。
                    ' ＩＤのみ残す。
                    authenticationServerInfo.ActiveDirectoryInfo = Nothing
                    authenticationServerInfo.LdapServerInfo = Nothing
                    authenticationServerInfo.NdsInfo = Nothing
                    authenticationServerInfo.NtlmInfo = Nothing

                    authenticationServerInfo.ServerName = Nothing
                    authenticationServerInfo.ServerType = Nothing

                    authenticationServerInfo.EditFlag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    serverSetting.AuthenticationServerInfoList.Add(authenticationServerInfo)

                    ' The index is read from cp because it is the untouched copy. If DefaultServer
                    ' points at a slot that is being emptied, the default is removed so it cannot
                    ' refer to an unregistered server.
                    If cp.Index = serverSetting.DefaultServer Then
                        ' デフォルトIDであれば、これを削除。
                        serverSetting.DefaultServer = Nothing
                    End If
                End If
            Next

            ' DefaultServer Index については、リスト構成に応じて"なし"にする。
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                serverSetting.DefaultServer = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Counts every element named recordName anywhere in the document and inserts
        ''' "&lt;ArraySize&gt;n&lt;/ArraySize&gt;" as the first child of the first match's parent.
        ''' For example, three AuthenticationServerInfo elements under one list give that list a
        ''' leading "&lt;ArraySize&gt;3&lt;/ArraySize&gt;". If matches sit under different parents,
        ''' the count covers all of them but the tag goes only under the first. With no matches, the
        ''' XML is returned unchanged.
        ''' </summary>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim document As New System.Xml.XmlDocument
            ' With no resolver, loading the XML does not fetch external resources such as DTDs.
            document.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so invalid input throws to the caller instead of
            ' returning "".
            document.LoadXml(sourceXml)

            Try
                Dim nodes As System.Xml.XmlNodeList
                ' The XPath name has no prefix, so it matches only elements in no namespace. If
                ' serialization puts the records in a default namespace, nothing is found and no
                ' ArraySize is added.
                nodes = document.SelectNodes("//" + recordName)
                If nodes.Count > 0 Then
                    Dim parent As System.Xml.XmlNode
                    parent = nodes(0).ParentNode
                    Dim objElement As System.Xml.XmlElement
                    objElement = document.CreateElement("ArraySize")
                    objElement.InnerText = nodes.Count.ToString
                    parent.InsertBefore(objElement, parent.FirstChild)
                End If

                Return document.InnerXml
            Catch ex As Exception
                Return ""
            End Try
        End Function
#End Region

#Region "Make XML for FW メソッド群"
#Region "Administrator"
        Public Shared Function GetReferLicenceSettingMessage( _
            ByVal ReferLicenceSetting As DataObjectV515s.Device.AdminSetting.Permanent.CReferLicenceSetting, _
            ByVal MessageNamespace As String) As String

            Dim copyReferLicenceSetting As DataObjectV515s.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy()

            '友好的にXMLシリアライズすると膨大な冗長が発生してしまうので、敢えて泥臭く対応します。
            Dim xmlFormatGroup As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            Dim xmlFormatGroupCount As String = "<ArraySize>{0}</ArraySize>"
            Dim xmlGroup As String

            Try
                Dim xml As New StringBuilder
                xml.Append("<ReferLicence>")
                xml.Append("<ReferLicenceGroupList>")

                ' 配列の数ｘ個目の要素(Groupの数）
                xml.Append(String.Format(xmlFormatGroupCount, ReferLicenceSetting.ReferLicenceGroupList.Count))

                '繰り返し設定する。
                For Each g As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    ' LicenceBL-11
                    xmlGroup = String.Format(xmlFormatGroup, g.ReferGroupNo, ToSafeHtml(g.ReferGroupName), g.ReferPossibleLevel)
                    xml.Append(xmlGroup)
                Next

                xml.Append("</ReferLicenceGroupList>")
                xml.Append("</ReferLicence>")

                Return xml.ToString

            Catch ex As Exception
                ' A Nothing group list or any formatting failure returns "" instead of a partial
                ' message.
                Return ""

            End Try

        End Function
#End Region
#End Region

#Region "Make XML for FW 詳細系"
        ''' <summary>
        ''' Make System Message This function add at version 4.0
        ''' </summary>
        ''' <param name="DeviceGeneralInfo"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceInfoDetailSystemMessage( _
                            ByVal DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, _
                            ByVal MessageNamespace As String) As String

            ' There is no Try here, so a Nothing GeneralContact or UserContanct raises to the
            ' caller. MessageNamespace does not appear in the output. Every text value passes
            ' through ToSafeHtml before it is placed between the fixed tags.
            Dim xml As New StringBuilder

            xml.Append("<System>")
            xml.Append("<GeneralContact>")
            xml.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            xml.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            xml.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            xml.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            xml.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            xml.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            xml.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            xml.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            xml.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            xml.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            xml.Append("</GeneralContact>")
            xml.Append("<UserContact>")
            xml.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            xml.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            xml.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            xml.Append(String.Format("<InternalNumber>{0}</InternalNumber>", ToSafeHtml(DeviceGeneralInfo.UserContanct.InternalNumber)))
            xml.Append("</UserContact>")
            xml.Append("</System>")

            Return xml.ToString

        End Function

#End Region

#Region "Make XML for FW XMLシリアライザーのサポートに依存場マニアックコード"

        Public Shared Function GetPermanentSettingScanMessage( _
                            ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CScan, _
                            ByVal MessageNamespace As String) As String

            ' There is no Try here, so a Nothing nested object such as ScanFunction, ScanToUsb or
            ' ScanFileNameSetting raises to the caller. Apart from AnyString, values are formatted
            ' into the tags without escaping.
            Dim xml As New StringBuilder

            xml.Append("<Scan>")
            xml.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            xml.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            xml.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            xml.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            xml.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            xml.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            xml.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            xml.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            xml.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            'BMCLS-1040 v4.1開発
            xml.Append("<ScanFileNameSetting>")
            xml.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            xml.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' AnyString is written only when AddString is exactly "AnyString", compared
            ' case-sensitively. A Nothing AddString throws at this Equals call.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                xml.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            xml.Append("</ScanFileNameSetting>")

            '終検サーチャブルPDF設定
            xml.Append("<SearchablePdfFileNameCreate>")
            xml.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))

            ' Enable is always written, but MaxLength and FileNameConfirm follow only when
            ' IsEnable is true. For example, a disabled setting gives
            ' "<SearchablePdfFileNameCreate><Enable>…</Enable></SearchablePdfFileNameCreate>" with
            ' nothing else inside.
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                xml.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                xml.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If

            xml.Append("</SearchablePdfFileNameCreate>")
            xml.Append("</Scan>")

            Return xml.ToString

        End Function

#End Region

    End Class
End Namespace
