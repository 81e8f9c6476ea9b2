' Builds the XML fragments for authentication, reference-licence, device contact, scan, weekly
' timer and TSI settings in outgoing messages. There are two ways this is done.
' GetAuthSettingMessage and GetPermanentSettingAbbrScanMessage copy the input object, set unwanted
' fields to Nothing so the serializer skips them, serialize through CXmlSerializeUtility, and then
' patch the resulting text. The other builders write the markup by hand with StringBuilder, in a
' fixed element order. Most record lists get a leading ArraySize element holding their count,
' written either before the loop or inserted afterwards by appendArraySizeTag, and most free-text
' values pass through ToSafeHtml before they are placed between tags.
Imports System.Text
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SDK.Utility.CXmlSerializeUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.NetWork.NetWorkStatus.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.NetWork.CommunicationStatus.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Scan.FileDefinition.ScanFile.Parameter
Imports DRADEVIO.bt.psa.v4.SDK.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Json.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Json.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo
Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' Works on a copy, so the caller's object keeps its values while fields are set to Nothing for
    ''' serialization. Any exception is caught and turned into an empty string, including one from
    ''' normalizeEmptyAuthServer or from appendArraySizeTag's LoadXml. Callers must therefore treat
    ''' "" as failure.
    ''' </summary>
    Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String) As String
        Dim SendingMsg As New StringWriter
        Dim copyAuthSetting As CAuthSetting = AuthSetting.Copy()
        Try
            ' XmlSerializer omits members that are Nothing, so turning an empty LogOutSetting into
            ' Nothing keeps an empty LogOutSetting element out of the message.
            If String.Empty.Equals(copyAuthSetting.CommonMode.LogOutSetting) Then
                '空文字の場合は処理としないため、nullとし処理対象外とする
                copyAuthSetting.CommonMode.LogOutSetting = Nothing
            End If
            ' Other auth types leave AssignedAuthUser untouched, even when it is empty.
            If copyAuthSetting.AuthMode.AuthType = "None" Then
                'AuthType=Noneの場合、AssignedAuthUserが
                'Nothingかゼロバイトなら"0"に設定
                If copyAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse _
                    copyAuthSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                    copyAuthSetting.AuthMode.AssignedAuthUser = "0"
                End If
            End If

            ' server refers to the ServerSetting object inside the copy, so the assignments below
            ' change what gets serialized. Setting the local to Nothing at the end only drops that
            ' reference.
            Dim server As CServerSetting = copyAuthSetting.AuthMode.ServerSetting
            ' An empty ReusableTime drops the whole ActiveDirectoryTicket element. The domain,
            ' NTLM, NDS and server-type fields below are cleared on every call, whatever their
            ' values, so they never reach the serialized text.
            If server.ActiveDirectoryTicket.ReusableTime = "" Then
                server.ActiveDirectoryTicket = Nothing
            End If
            server.ActiveDirectoryDomain = Nothing
            server.NtlmDomain = Nothing
            server.NdsTree = Nothing
            server.NdsContext = Nothing
            server.ServerType = Nothing ' 仕変39767
            server = Nothing

            ' Nothing and "" both end as Nothing, so neither a missing nor an empty
            ' EnableHomeAddress or SendAddressLimit is written.
            If copyAuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse _
                copyAuthSetting.AuthMode.EnableHomeAddress = "" Then
                copyAuthSetting.AuthMode.EnableHomeAddress = Nothing
            End If
            If copyAuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse _
                copyAuthSetting.AuthMode.SendAddressLimit = "" Then
                copyAuthSetting.AuthMode.SendAddressLimit = Nothing
            End If

            ' Runs after the ServerSetting fields above are cleared and before serialization, so
            ' its pruning of the server list is what the XML reflects.
            normalizeEmptyAuthServer(copyAuthSetting.AuthMode.ServerSetting)

            ' From here on the message is edited as text. appendArraySizeTag re-parses the
            ' serializer output twice to insert count elements, and string replacements then patch
            ' it.
            Dim buf As String = CXmlSerializeUtility.GetSerializedXml(copyAuthSetting, GetType(CAuthSetting), MessageNamespace)
            ' For example, two ActiveDirectoryDomainInfo elements under one parent get
            ' <ArraySize>2</ArraySize> inserted as that parent's first child.
            buf = appendArraySizeTag(buf, "ActiveDirectoryDomainInfo")
            buf = appendArraySizeTag(buf, "AuthenticationServerInfo")
            buf = delTag(buf, "PublicUserSetting")

            ' These removals match exact text, so they drop only empty elements written in the
            ' self-closing "<Name />" form. An empty element written as an open and close pair
            ' stays.
            buf = buf.Replace("<AuthenticationServerInfoList />", "")
            buf = buf.Replace("<ActiveDirectoryDomain />", "") ' 中身が空の場合、シリアライズ後の要素削除
            buf = buf.Replace("<AuthenticationWithPassword />", "") ' 中身が空の場合、シリアライズ後の要素削除
            ' Plain substring replacement over the whole message renames opening and closing tags
            ' alike; for example, <EnableCopy>true</EnableCopy> becomes <Copy>true</Copy>.
            buf = buf.Replace("EnablePrint", "Print") ' NElement内処理
            buf = buf.Replace("EnableScan", "Scan") ' NElement内処理
            buf = buf.Replace("EnablePrintSend", "PrintSend") ' NElement内処理
            buf = buf.Replace("EnableCopy", "Copy") ' NElement内処理
            buf = buf.Replace("EnableFaxSend", "Fax") ' NElement内処理
            buf = buf.Replace("EnableBox", "Box") ' NElement内処理
            buf = buf.Replace("EnableScanToUsb", "ScanToUsb") ' NElement内処理
            buf = buf.Replace("EnableAddressManualInput", "AddressManualInput") ' NElement内処理
            buf = buf.Replace("EnableWebBrowser", "WebBrowser") ' NElement内処理
            buf = buf.Replace("EnableMobilePrint", "MobilePrint") ' NElement内処理
            buf = buf.Replace("EnableUsbRead", "UsbRead") ' NElement内処理

            Return buf

        Catch ex As Exception
            Return ""
        Finally
            If Not SendingMsg Is Nothing Then SendingMsg.Close()
        End Try

    End Function

    ''' <summary>
    ''' 空のAuth用サーバー情報を正規化する
    ''' </summary>
    ''' <remarks>
    ''' 仕様上、setOptionの内の特定のタグ(中身なし)は送らないようにすべきであるが、
    ''' シリアライズの技巧上、含まれてしまう
    ''' </remarks>
    Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As CServerSetting)
        ' A missing server setting is left as it is.
        If serverSetting Is Nothing Then Exit Sub

        If String.Empty.Equals(serverSetting.ServerType) Then
            '空文字の場合は処理としないため、nullとし処理対象外とする
            serverSetting.ServerType = Nothing
        End If

        ' A DefaultServer of "0" is treated like an empty one and is not sent.
        If String.Empty.Equals(serverSetting.DefaultServer) Then
            '空文字の場合は処理としないため、nullとし処理対象外とする
            serverSetting.DefaultServer = Nothing
        ElseIf "0".Equals(serverSetting.DefaultServer) Then
            serverSetting.DefaultServer = Nothing
        End If

        ' Without a server list, only the ServerType and DefaultServer clean-up above applies.
        If serverSetting.AuthenticationServerInfoList Is Nothing Then Exit Sub

        'それぞれのリストにおいてそれぞれのサーバーでない領域に対して空値を設定する。
        Dim workServerSetting As CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
        serverSetting.AuthenticationServerInfoList.Clear()

        Dim workserverInfo As CAuthenticationServerInfo
        Dim orgServerInfo As CAuthenticationServerInfo
        For Each orgServerInfo In workServerSetting
            ' Registered entries keep only the info block that matches their server type.
            ' workserverInfo is copied before the four blocks are set to Nothing, so the matching
            ' block can be restored from it. For example, WhatIsMyServerType 4 ends with
            ' LdapServerInfo set and ActiveDirectoryInfo, NdsInfo and NtlmInfo all Nothing. A type
            ' outside 0 to 5 keeps none of the four.
            If orgServerInfo.IsEntryInfo Then
                workserverInfo = orgServerInfo.Copy()
                'AdvanceSettingからはサーバー基本情報を送らない
                orgServerInfo.ActiveDirectoryInfo = Nothing
                orgServerInfo.LdapServerInfo = Nothing
                orgServerInfo.NdsInfo = Nothing
                orgServerInfo.NtlmInfo = Nothing

                Select Case orgServerInfo.WhatIsMyServerType

                    Case 0  ''Kerberos
                        orgServerInfo.ActiveDirectoryInfo = workserverInfo.ActiveDirectoryInfo

                    Case 4  ''LDAP
                        orgServerInfo.LdapServerInfo = workserverInfo.LdapServerInfo
                        Dim wLdapServerInfo As CLdapServerInfo = orgServerInfo.LdapServerInfo

                        ' Blank or whitespace-only values are treated as not set.
                        If String.IsNullOrWhiteSpace(orgServerInfo.LdapServerInfo.TimeOut) Then
                            wLdapServerInfo.TimeOut = Nothing
                        End If

                        If String.IsNullOrWhiteSpace(orgServerInfo.LdapServerInfo.SslPortNo) Then
                            wLdapServerInfo.SslPortNo = Nothing
                        End If

                        If String.IsNullOrWhiteSpace(orgServerInfo.LdapServerInfo.PortNo) Then
                            wLdapServerInfo.PortNo = Nothing
                        End If

                    Case 3, 5 ''Netware
                        orgServerInfo.NdsInfo = workserverInfo.NdsInfo

                    ' SMBv1 and SMBv2 are separate cases with the same effect: both keep NtlmInfo.
                    Case 1 ''SMBv1
                        orgServerInfo.NtlmInfo = workserverInfo.NtlmInfo

                    Case 2 ''SMBv2
                        orgServerInfo.NtlmInfo = workserverInfo.NtlmInfo

                End Select

                ' The entry is added back at the same relative position it had in the copy.
                serverSetting.AuthenticationServerInfoList.Add(orgServerInfo)
            Else
                ' Unregistered entries are still added back, with Entry "false", EditFlag 0, and
                ' name, type and every info block cleared. The list keeps one element per slot but
                ' carries no server details for these slots.
                workserverInfo = orgServerInfo.Copy()
                orgServerInfo.Entry = "false"
                orgServerInfo.ActiveDirectoryInfo = Nothing
                orgServerInfo.LdapServerInfo = Nothing
                orgServerInfo.NdsInfo = Nothing
                orgServerInfo.NtlmInfo = Nothing
                orgServerInfo.ServerName = Nothing
                orgServerInfo.ServerType = Nothing
                orgServerInfo.EditFlag = 0

                serverSetting.AuthenticationServerInfoList.Add(orgServerInfo)

                ' A default that points at a slot just blanked is dropped. For example,
                ' DefaultServer "2" with the entry at Index "2" unregistered leaves DefaultServer
                ' as Nothing.
                If workserverInfo.Index = serverSetting.DefaultServer Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If
        Next

        ' With an empty list there is no server left to be the default.
        If serverSetting.AuthenticationServerInfoList.Count = 0 Then
            serverSetting.DefaultServer = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Counts the elements named recordName anywhere in the document and inserts an ArraySize
    ''' element with that count as the first child of the first match's parent. Matches under
    ''' different parents are all counted, but the element goes only under the first parent. With no
    ''' match, the XML comes back only re-serialized through InnerXml. LoadXml sits outside the Try,
    ''' so malformed input throws to the caller instead of returning "".
    ''' </summary>
    Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(sourceXml)
        Try
            Dim recordList As Xml.XmlNodeList = xmlDoc.SelectNodes("//" + recordName)
            If recordList.Count > 0 Then
                Dim parentNode As Xml.XmlNode = recordList(0).ParentNode
                Dim elmArraySize As Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                elmArraySize.InnerText = recordList.Count.ToString
                parentNode.InsertBefore(elmArraySize, parentNode.FirstChild)
            End If
            Return xmlDoc.InnerXml
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Admin Setting用参照ライセンス情報 送信メッセージを取得
    ''' </summary>
    ''' <param name="ReferLicenceSetting">参照ライセンス情報</param>
    ''' <param name="MessageNamespace">SOAPメッセージ作成用の名前空間</param>
    ''' <returns>参照ライセンス情報 送信メッセージ</returns>
    Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As CReferLicenceSetting, _
                                                    ByVal MessageNamespace As String) As String

        Dim copyReferLicenceSetting As CReferLicenceSetting = ReferLicenceSetting.Copy

        Dim formatReferLicenceGroup As String
        formatReferLicenceGroup = (<text><ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup></text>).Value


        Dim formatProperty As String
        formatProperty = (<text><ArraySize>{0}</ArraySize></text>).Value

        Try

            ' Built by hand: the group count is appended first, then one formatted entry per group
            ' in list order. Group names pass through ToSafeHtml, while the number and level are
            ' inserted as they are.
            Dim msgStrBd As New StringBuilder
            msgStrBd.Append("<ReferLicence>")

            msgStrBd.Append("<ReferLicenceGroupList>")

            msgStrBd.Append(String.Format(formatProperty, _
                                          ReferLicenceSetting.ReferLicenceGroupList.Count))
            Dim referLicenceGroupMessage As String
            For Each referLicenceGroup As CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                referLicenceGroupMessage = String.Format(formatReferLicenceGroup, _
                                              referLicenceGroup.ReferGroupNo, ToSafeHtml(referLicenceGroup.ReferGroupName), referLicenceGroup.ReferPossibleLevel)

                msgStrBd.Append(referLicenceGroupMessage)

            Next

            msgStrBd.Append("</ReferLicenceGroupList>")
            msgStrBd.Append("</ReferLicence>")
            Return msgStrBd.ToString

        Catch ex As Exception
            ' Any exception here, such as a Nothing ReferLicenceGroupList, yields an empty string.
            Return ""
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Writes each contact field as one element, in a fixed order. There is no Try, so a Nothing
    ''' GeneralContact or UserContanct reaches the caller as an exception. Most values pass through
    ''' ToSafeHtml, so markup characters in free text cannot break the fragment.
    ''' </summary>
    Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As CDeviceGeneralInfo, ByVal MessageNamespace As String) As String

        Dim sendingString As StringBuilder = New StringBuilder()
        sendingString.Append("<System>")
        sendingString.Append("<GeneralContact>")
        sendingString.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
        sendingString.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
        sendingString.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
        sendingString.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
        sendingString.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
        sendingString.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", DeviceGeneralInfo.GeneralContact.PhoneNumber))
        sendingString.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
        sendingString.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
        sendingString.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
        sendingString.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
        sendingString.Append("</GeneralContact>")
        sendingString.Append("<UserContact>")
        sendingString.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
        sendingString.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
        sendingString.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
        sendingString.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
        sendingString.Append("</UserContact>")
        sendingString.Append("</System>")
        Return sendingString.ToString

    End Function

    ''' <summary>
    ''' Writes only the scan detail values, in a fixed order. ScanFunction, RealTwainDefault and
    ''' ScanToUsb must be set, because their members are read without checks.
    ''' </summary>
    Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As CScan, ByVal MessageNamespace As String) As String

        Dim sendingString As StringBuilder = New StringBuilder()
        sendingString.Append("<Scan>")
        sendingString.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
        sendingString.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
        sendingString.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
        sendingString.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
        sendingString.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
        sendingString.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
        sendingString.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
        sendingString.Append("</Scan>")
        Return sendingString.ToString

    End Function

    ''' <summary>
    ''' Builds a scan message that contains only the list settings that differ from oldScan, and
    ''' returns "" when nothing needs sending. Unlike most builders here, it rethrows errors instead
    ''' of returning an empty string.
    ''' </summary>
    Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As CScan, ByVal oldScan As CScan, ByVal MessageNamespace As String) As String

        ' The copy is the one that gets edited, so the caller's Scan keeps its values; oldScan is
        ' only read for comparisons.
        Dim copyScan As CScan = Scan.Copy
        Dim enableArraySize As Boolean = False
        Dim linefeedStr As String
        Dim recordList As Xml.XmlNodeList
        Dim parentNode As Xml.XmlNode
        Dim elmArraySize As Xml.XmlElement

        Dim myDay As DateTime = DateTime.Now
        ' The tick count is reduced below Int32.MaxValue, so Convert.ToInt32 cannot overflow when
        ' making the seed.
        Dim myRandom As New Random(Convert.ToInt32(myDay.Ticks Mod 2147483647))

        ' CRLF pairs in ContentSetting text are swapped for this marker before serialization and
        ' put back right after it. The random number makes it unlikely that user text already
        ' contains the marker and gets turned into a line break.
        linefeedStr = ("#0A0D") & myRandom.Next().ToString & ";"

        ' AbbrScanからScanDetailInfomationを取り除く
        With copyScan
            ' The detail fields are cleared unconditionally, so they are never part of this
            ' message.
            .CompactPdfQuality = Nothing
            .CompressJpeg = Nothing
            .CompressMono = Nothing
            .PrintInSending = Nothing
            .ScanFunction = Nothing
            .ScanToUsb = Nothing

            Dim numContentSettingList As Integer = 0
            ' A list that is equal to oldScan's, by the list type's Equals, is dropped, so only
            ' changed lists are serialized.
            If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                .ContentSettingList = Nothing
            Else
                ' Only non-empty Content strings that contain CRLF are rewritten; all others
                ' serialize as they stand.
                For numContentSettingList = 0 To .ContentSettingList.Count - 1
                    Dim copyContentSetting As CContentSetting = .ContentSettingList(numContentSettingList)
                    If Not (copyContentSetting.Content Is Nothing) Then
                        If copyContentSetting.Content.Length > 0 Then
                            If (InStr(copyContentSetting.Content, ControlChars.CrLf) > 0) Then
                                copyContentSetting.Content = copyContentSetting.Content.Replace(ControlChars.CrLf, linefeedStr)
                            End If
                        End If
                    End If
                Next
            End If

            If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                .PrefixSettingList = Nothing
            End If
            If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                .SubjectSettingList = Nothing
            End If
            If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                .SuffixSettingList = Nothing
            End If

            ' ScanDefault is the only member whose change on its own forces a non-empty result.
            ' The lists count through the ArraySize step below instead.
            If .ScanDefault.Equals(oldScan.ScanDefault) Then
                .ScanDefault = Nothing
            Else
                enableArraySize = True
            End If
            ' SearchablePdfLanguageList is dropped on every call, whether or not it changed.
            .SearchablePdfLanguageList = Nothing

        End With

        Dim retMessage As String = CXmlSerializeUtility.GetSerializedXml(copyScan, GetType(CScan), MessageNamespace)

        ' Puts a CRLF pair back in place of every marker occurrence.
        retMessage = retMessage.Replace(linefeedStr, ControlChars.CrLf)

        Dim xmlDoc As New Xml.XmlDocument
        ' Keeps whitespace-only text when the document is reloaded, so restored line breaks in
        ' Content values are not discarded.
        xmlDoc.PreserveWhitespace = True
        xmlDoc.LoadXml(retMessage)

        Dim xmlnsm As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlnsm.AddNamespace("m", MessageNamespace)

        Try

            ' Each of the four blocks counts one kind of record and inserts ArraySize as the first
            ' child of the first record's parent. Finding any record also marks the message as
            ' worth sending. For example, three ContentInfo elements give
            ' <ArraySize>3</ArraySize>.
            recordList = xmlDoc.SelectNodes("//ContentInfo")
            If recordList.Count > 0 Then
                parentNode = recordList(0).ParentNode
                elmArraySize = xmlDoc.CreateElement("ArraySize")
                elmArraySize.InnerText = recordList.Count.ToString
                parentNode.InsertBefore(elmArraySize, parentNode.FirstChild)
                enableArraySize = True
            End If

            recordList = xmlDoc.SelectNodes("//SubjectInfo")
            If recordList.Count > 0 Then
                parentNode = recordList(0).ParentNode
                elmArraySize = xmlDoc.CreateElement("ArraySize")
                elmArraySize.InnerText = recordList.Count.ToString
                parentNode.InsertBefore(elmArraySize, parentNode.FirstChild)
                enableArraySize = True
            End If

            recordList = xmlDoc.SelectNodes("//PrefixInfo")
            If recordList.Count > 0 Then
                parentNode = recordList(0).ParentNode
                elmArraySize = xmlDoc.CreateElement("ArraySize")
                elmArraySize.InnerText = recordList.Count.ToString
                parentNode.InsertBefore(elmArraySize, parentNode.FirstChild)
                enableArraySize = True
            End If

            recordList = xmlDoc.SelectNodes("//SuffixInfo")
            If recordList.Count > 0 Then
                parentNode = recordList(0).ParentNode
                elmArraySize = xmlDoc.CreateElement("ArraySize")
                elmArraySize.InnerText = recordList.Count.ToString
                parentNode.InsertBefore(elmArraySize, parentNode.FirstChild)
                enableArraySize = True
            End If

            If enableArraySize = True Then

                ' Only the children of the Scan element are kept, wrapped in a bare <Scan> tag, so
                ' attributes on the serialized root are left out. Then every tag name is
                ' rewritten; for example, <PrefixSettingList> becomes <PrefixInfoList>.
                retMessage = "<Scan>" & xmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                retMessage = System.Text.RegularExpressions.Regex.Replace(retMessage, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))

            Else

                ' Nothing changed against oldScan, so an empty string signals that no scan message
                ' is needed.
                retMessage = ""

            End If

        Catch ex As Exception
            ' Errors are rethrown unchanged; the Finally only clears local references.
            Throw
        Finally
            xmlDoc = Nothing
            recordList = Nothing
            xmlnsm = Nothing
            parentNode = Nothing
            elmArraySize = Nothing
            copyScan = Nothing

        End Try

        Return retMessage

    End Function

    ''' <summary>
    ''' Enable strings are lowercased, so "True" becomes "true", and a Nothing Enable raises an
    ''' exception because ToLower is called on it. ArraySize carries the entry count ahead of the
    ''' entries, and every entry writes both OnTime and OffTime.
    ''' </summary>
    Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As CWeeklyTimer, ByVal MessageNamespace As String) As String

        Dim sendingString As StringBuilder = New StringBuilder()
        sendingString.Append("<WeeklyTimer>")
        sendingString.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))
        sendingString.Append("<WeeklyTimerSettingList>")
        sendingString.Append(String.Format("<ArraySize>{0}</ArraySize>", WeeklyTimer.WeeklyTimerSettingList.Count))
        For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
            Dim wtSet As CWeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(i)
            sendingString.Append("<WeeklyTimerSetting>")
            sendingString.Append(String.Format("<Enable>{0}</Enable>", wtSet.Enable.ToLower))
            sendingString.Append(String.Format("<Week>{0}</Week>", wtSet.Week))
            sendingString.Append("<OnTime>")
            sendingString.Append(String.Format("<Hour>{0}</Hour>", wtSet.OnTime.Hour))
            sendingString.Append(String.Format("<Minute>{0}</Minute>", wtSet.OnTime.Minute))
            sendingString.Append("</OnTime>")
            sendingString.Append("<OffTime>")
            sendingString.Append(String.Format("<Hour>{0}</Hour>", wtSet.OffTime.Hour))
            sendingString.Append(String.Format("<Minute>{0}</Minute>", wtSet.OffTime.Minute))
            sendingString.Append("</OffTime>")
            sendingString.Append("</WeeklyTimerSetting>")
        Next i
        sendingString.Append("</WeeklyTimerSettingList>")
        sendingString.Append("<LunchTime>")
        sendingString.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower))
        sendingString.Append("<OnTime>")
        sendingString.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
        sendingString.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
        sendingString.Append("</OnTime>")
        sendingString.Append("<OffTime>")
        sendingString.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
        sendingString.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
        sendingString.Append("</OffTime>")
        sendingString.Append("</LunchTime>")
        sendingString.Append("<OverTime>")
        sendingString.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
        ' The password passes through ToSafeHtml, so markup characters in it cannot break the
        ' fragment.
        sendingString.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
        sendingString.Append("</OverTime>")
        sendingString.Append("</WeeklyTimer>")

        Return sendingString.ToString()

    End Function

    ''' <summary>
    ''' Each TsiList entry is rendered by GetTsiSettingMessage, so the per-entry layout lives in one
    ''' place. ArraySize comes before the entries and holds the list count.
    ''' </summary>
    Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As CTsi, ByVal MessageNamespace As String) As String

        Dim sendingString As StringBuilder = New StringBuilder()
        sendingString.Append("<TsiConfiguration>")
        sendingString.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
        sendingString.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
        sendingString.Append("<TsiList>")
        sendingString.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
        Dim tsiSet As CTsiSetting
        For Each tsiSet In Tsi.TsiList
            sendingString.Append(GetTsiSettingMessage(tsiSet, MessageNamespace))
        Next
        sendingString.Append("</TsiList>")
        sendingString.Append("</TsiConfiguration>")

        Return sendingString.ToString

    End Function

    ''' <summary>
    ''' TsiInfo is written unless the destination is none. At most one of AbbrNo, GroupAbbrNo or
    ''' BoxNo follows, checked in that order, so if the Is* flags overlap, the earlier one wins.
    ''' </summary>
    Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String

        Dim sendingString As StringBuilder = New StringBuilder()
        sendingString.Append("<Tsi>")
        sendingString.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        sendingString.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        If Not TsiSetting.IsDestinationNone Then
            sendingString.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If
        If TsiSetting.IsDestinationAbbr Then
            sendingString.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr Then
            sendingString.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox Then
            sendingString.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If
        sendingString.Append("</Tsi>")

        Return sendingString.ToString

    End Function

    ''' <summary>
    ''' Produces the same Tsi element as GetTsiSettingMessage, but for a single entry, wrapped in
    ''' TsiConfiguration and TsiConfiguration2 with no list element or ArraySize around it.
    ''' </summary>
    Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String

        Dim sendingString As StringBuilder = New StringBuilder()
        sendingString.Append("<TsiConfiguration>")
        sendingString.Append("<TsiConfiguration2>")
        sendingString.Append("<Tsi>")
        sendingString.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        sendingString.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        If Not TsiSetting.IsDestinationNone Then
            sendingString.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If
        If TsiSetting.IsDestinationAbbr Then
            sendingString.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr Then
            sendingString.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox Then
            sendingString.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If
        sendingString.Append("</Tsi>")
        sendingString.Append("</TsiConfiguration2>")
        sendingString.Append("</TsiConfiguration>")

        Return sendingString.ToString

    End Function

End Class
End Namespace
