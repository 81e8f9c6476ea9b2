' Builds the XML message bodies for device settings from DataObjectV422 objects: user
' authentication, reference licence groups, general and contact info, full and abbreviated scan
' settings, the weekly timer, and TSI forwarding. Two approaches are used. The authentication and
' abbreviated scan builders take a Copy() of the input, null out members that must not be sent,
' serialize through CXmlSerializeUtility, and then post-process the XML text or DOM by inserting
' ArraySize counts, removing empty elements and renaming tags. The other builders concatenate
' fixed element strings with a StringBuilder. In every list they emit, an ArraySize element
' holding the item count is the first child of the list element.
Imports System.Text
Imports System.Drawing
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV31.Common.Parameter
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV31.Admin.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV31.EnumDefine

Imports DataObjectV23 = DRADEVIO.bt.psa.v4.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v4.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v4.DataObjectV31
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV32 = DRADEVIO.bt.psa.v4.DataObjectV32
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34


Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Returns the serialized authentication setting, or "" if anything inside the inner Try
        ''' throws. The steps run in a fixed order. Fields are pruned and the server list is
        ''' normalized before serialization. ArraySize counts are inserted while the XML still
        ''' parses. Text renames come last, because they work on raw strings and could otherwise
        ''' change names that the earlier steps search for.
        ''' </summary>
        Shared Function GetAuthSettingMessage(ByVal AuthSetting As DataObjectV422.Device.UserAuth.CAuthSetting, _
                                              ByVal MessageNamespace As String) As String
            Dim strXML As String
            Dim sw As New StringWriter
            ' The pruning below assigns to members reached through Auth, the result of Copy(), and
            ' not through the AuthSetting parameter.
            Dim Auth As DataObjectV422.Device.UserAuth.CAuthSetting = AuthSetting.Copy()
            Try
                Try
                    ' An empty LogOutSetting is set to Nothing, so the serializer gets no value
                    ' instead of an empty string.
                    If String.Empty.Equals(Auth.CommonMode.LogOutSetting) Then
                        Auth.CommonMode.LogOutSetting = Nothing
                    End If
                    ''20th in DT739
                    If Auth.AuthMode.AuthType = "None" Then
                        ' When AuthType is "None", a missing or empty AssignedAuthUser becomes
                        ' "0", so that element always carries a value in this mode.
                        If Auth.AuthMode.AssignedAuthUser Is Nothing OrElse Auth.AuthMode.AssignedAuthUser.Length = 0 Then
                            Auth.AuthMode.AssignedAuthUser = "0"
                        End If
                    End If

                    ' ServerSetting and its ActiveDirectoryTicket must be non-null here. Otherwise
                    ' the access throws, and the Catch turns the whole result into "".
                    With Auth.AuthMode.ServerSetting
                        ''Use 2008 upper -passwod empty cause warning
                        If .ActiveDirectoryTicket.ReusableTime = "" Then
                            .ActiveDirectoryTicket = Nothing
                        End If
                        ' These five server fields are cleared on every call, so they never reach
                        ' the output, whatever the input holds.
                        .ActiveDirectoryDomain = Nothing
                        .NtlmDomain = Nothing
                        .NdsTree = Nothing
                        .NdsContext = Nothing
                        .ServerType = Nothing
                    End With
                    ' Both Nothing and "" are collapsed to Nothing, so an empty EnableHomeAddress
                    ' or SendAddressLimit is treated like an absent one.
                    If Auth.AuthMode.EnableHomeAddress Is Nothing OrElse Auth.AuthMode.EnableHomeAddress = "" Then
                        Auth.AuthMode.EnableHomeAddress = Nothing
                    End If
                    If Auth.AuthMode.SendAddressLimit Is Nothing OrElse Auth.AuthMode.SendAddressLimit = "" Then
                        Auth.AuthMode.SendAddressLimit = Nothing
                    End If
                    ' Runs before serialization because it rebuilds AuthenticationServerInfoList
                    ' and may clear DefaultServer, and both affect the XML produced next.
                    Call normalizeEmptyAuthServer(Auth.AuthMode.ServerSetting)
                    strXML = CXmlSerializeUtility.GetSerializedXml(Auth, GetType(DataObjectV422.Device.UserAuth.CAuthSetting), MessageNamespace)

                    ' Counts are added while the text is still well-formed XML. For example, three
                    ' AuthenticationServerInfo elements get <ArraySize>3</ArraySize> as the first
                    ' child of their parent.
                    strXML = appendArraySizeTag(strXML, "ActiveDirectoryDomainInfo")
                    strXML = appendArraySizeTag(strXML, "AuthenticationServerInfo")

                    ' PublicUserSetting is passed to delTag so that element does not reach the
                    ' message.
                    strXML = delTag(strXML, "PublicUserSetting")
                    ' These removals are literal text matches. They only hit the self-closing form
                    ' "<Name />" written exactly like this, so an element with attributes or
                    ' children stays in place.
                    strXML = strXML.Replace("<AuthenticationServerInfoList />", "")
                    strXML = strXML.Replace("<ActiveDirectoryDomain />", "")
                    strXML = strXML.Replace("<AuthenticationWithPassword />", "")

                    ' Each rename is a plain substring replace that hits every occurrence,
                    ' including text content and longer names. Order matters here:
                    ' "EnablePrintSend" already becomes "PrintSend" on this line, and
                    ' "EnableScanToUsb" becomes "ScanToUsb" on the next, so the later dedicated
                    ' replacements find nothing left to change.
                    strXML = strXML.Replace("EnablePrint", "Print")
                    strXML = strXML.Replace("EnableScan", "Scan")
                    strXML = strXML.Replace("EnablePrintSend", "PrintSend")
                    strXML = strXML.Replace("EnableCopy", "Copy")
                    strXML = strXML.Replace("EnableFaxSend", "Fax")
                    strXML = strXML.Replace("EnableBox", "Box")
                    strXML = strXML.Replace("EnableScanToUsb", "ScanToUsb")
                    strXML = strXML.Replace("EnableAddressManualInput", "AddressManualInput")
                    strXML = strXML.Replace("EnableWebBrowser", "WebBrowser")
                    strXML = strXML.Replace("EnableMobilePrint", "MobilePrint")   'OP-SC-1117 For Japan
                    strXML = strXML.Replace("EnableUsbRead", "UsbRead")

                    Return strXML
                Catch ex As Exception
                    ' Any failure in pruning, serialization or post-processing is reported only as
                    ' an empty string, so callers must treat "" as failure.
                    Return ""
                End Try
            Finally
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            End Try

        End Function

        ''' <summary>
        ''' Normalizes a server setting in place; a null setting is ignored. It clears ServerType
        ''' when it is "" and DefaultServer when it is "" or "0". It then rebuilds
        ''' AuthenticationServerInfoList in the same order with the same number of items. Registered
        ''' entries keep only the info block for their own server type. Unregistered slots are
        ''' reduced to Entry "false" with edit flag Registered.
        ''' </summary>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV422.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then Exit Sub
            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If
            If String.Empty.Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            ElseIf "0".Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            End If
            If serverSetting.AuthenticationServerInfoList Is Nothing Then Exit Sub
            Dim oldAuthInfo As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' The loop reads a copy because the live list is cleared and refilled inside it.
            ' Enumerating the list being refilled would not see the original items.
            Dim authList As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
            Call serverSetting.AuthenticationServerInfoList.Clear()
            ' Each item from the copy is mutated and added back exactly once in either branch, so
            ' the rebuilt list keeps the original count and order.
            For Each authInfo As DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo In authList
                If authInfo.IsEntryInfo Then
                    ' A snapshot is taken before the four info blocks are cleared, so the one that
                    ' matches the server type can be put back from it.
                    oldAuthInfo = authInfo.Copy()
                    authInfo.ActiveDirectoryInfo = Nothing
                    authInfo.LdapServerInfo = Nothing
                    authInfo.NdsInfo = Nothing
                    authInfo.NtlmInfo = Nothing
                    ' Only the block selected by WhatIsMyServerType is restored. A type that
                    ' matches no case leaves all four blocks as Nothing.
                    Select Case authInfo.WhatIsMyServerType()
                        Case DataObjectV422.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            authInfo.ActiveDirectoryInfo = oldAuthInfo.ActiveDirectoryInfo
                        Case DataObjectV422.Device.Common.CEnumDefine.AuthServerType.Ldap
                            authInfo.LdapServerInfo = oldAuthInfo.LdapServerInfo
                            ' For an LDAP entry, LdapServerInfo taken from the snapshot must be
                            ' non-null. Otherwise the With block throws, and GetAuthSettingMessage
                            ' returns "".
                            With authInfo.LdapServerInfo
                                ' Blank or whitespace-only timeout and port numbers are left out
                                ' instead of sent empty.
                                If String.IsNullOrWhiteSpace(authInfo.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authInfo.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authInfo.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        Case DataObjectV422.Device.Common.CEnumDefine.AuthServerType.Nds, _
                             DataObjectV422.Device.Common.CEnumDefine.AuthServerType.Nds
                            authInfo.NdsInfo = oldAuthInfo.NdsInfo
                        Case DataObjectV422.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            authInfo.NtlmInfo = oldAuthInfo.NtlmInfo
                        Case DataObjectV422.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            authInfo.NtlmInfo = oldAuthInfo.NtlmInfo
                    End Select
                    Call serverSetting.AuthenticationServerInfoList.Add(authInfo)
                Else
                    ' For an unregistered slot, the snapshot is kept only so its Index can be
                    ' compared with DefaultServer after the entry is cleared.
                    oldAuthInfo = authInfo.Copy()
                    authInfo.Entry = "false"
                    authInfo.ActiveDirectoryInfo = Nothing
                    authInfo.LdapServerInfo = Nothing
                    authInfo.NdsInfo = Nothing
                    authInfo.NtlmInfo = Nothing
                    authInfo.ServerName = Nothing
                    authInfo.ServerType = Nothing
                    authInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Call serverSetting.AuthenticationServerInfoList.Add(authInfo)
                    ' A default that points at an unregistered slot is dropped. For example, with
                    ' DefaultServer "2" and the entry of Index "2" not registered, DefaultServer
                    ' becomes Nothing.
                    If oldAuthInfo.Index = serverSetting.DefaultServer Then
                        serverSetting.DefaultServer = Nothing
                    End If
                End If
            Next
            ' The list keeps its original count, so this holds only when the input list was
            ' already empty. In that case no default server is sent.
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                serverSetting.DefaultServer = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Inserts, as the first child of the first match's parent, an ArraySize element holding
        ''' the number of elements named recordName anywhere in the document. If matches sit under
        ''' different parents, the total count still goes to the first parent. The unprefixed XPath
        ''' matches only elements in no namespace. LoadXml sits outside the Try, so malformed input
        ''' throws to the caller, while a failure after loading returns "".
        ''' </summary>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String

            ''add array size
            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(sourceXml)
            Try
                Dim nodeList As XmlNodeList = xmlDocument.SelectNodes("//" & recordName)
                If nodeList.Count > 0 Then
                    Dim parentNode As XmlNode = nodeList(0).ParentNode
                    Dim sizeNode As XmlElement = xmlDocument.CreateElement("ArraySize")
                    sizeNode.InnerText = nodeList.Count.ToString
                    parentNode.InsertBefore(sizeNode, parentNode.FirstChild)
                End If
                Return xmlDocument.InnerXml
            Catch ex As Exception
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Builds the reference licence message by hand. It has an ArraySize and then one
        ''' ReferLicenceGroup per group, read from the ReferLicenceSetting parameter, and returns ""
        ''' on any exception. For example, two groups give
        ''' &lt;ReferLicence&gt;&lt;ReferLicenceGroupList&gt;&lt;ArraySize&gt;2&lt;/ArraySize&gt;
        ''' followed by two ReferLicenceGroup elements and the closing tags.
        ''' </summary>
        Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting, _
                                                      ByVal MessageNamespace As String) As String
            ' The placeholders are filled in this order: {0} group number, {1} group name passed
            ' through ToSafeHtml, {2} possible level.
            Dim strTempXmlGroup As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            Dim strTempXmlSA As String = "<ArraySize>{0}</ArraySize>"

            Dim strLoopAType As String
            Dim ReferLicence As DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy()
            Try
                Dim strTempXml As New StringBuilder
                strTempXml.Append("<ReferLicence>")

                strTempXml.Append("<ReferLicenceGroupList>")
                strTempXml.Append(String.Format(strTempXmlSA, ReferLicenceSetting.ReferLicenceGroupList.Count))
                For Each ItemInfo As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    ' Only ReferGroupName goes through ToSafeHtml; the number and level are
                    ' inserted as they are.
                    strLoopAType = String.Format(strTempXmlGroup, _
                                                    ItemInfo.ReferGroupNo, _
                                                    ToSafeHtml(ItemInfo.ReferGroupName), _
                                                    ItemInfo.ReferPossibleLevel)
                    strTempXml.Append(strLoopAType)
                Next
                strTempXml.Append("</ReferLicenceGroupList>")

                strTempXml.Append("</ReferLicence>")
                Return strTempXml.ToString

            Catch ex As Exception
                Return ""
            Finally

            End Try

        End Function
        ''' <summary>
        ''' Writes the System message with a fixed element order: GeneralContact first, then
        ''' UserContact. There is no Try, so a null GeneralContact or UserContanct throws to the
        ''' caller. A Nothing value given straight to String.Format becomes empty element text.
        ''' </summary>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DataObjectV422.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, _
                                                                ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder

            sbMessage.Append("<System>")
            sbMessage.Append("<GeneralContact>")
            sbMessage.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            sbMessage.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            sbMessage.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            sbMessage.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            sbMessage.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            sbMessage.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", DeviceGeneralInfo.GeneralContact.PhoneNumber))
            sbMessage.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            sbMessage.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            sbMessage.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            sbMessage.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            sbMessage.Append("</GeneralContact>")

            sbMessage.Append("<UserContact>")
            sbMessage.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            sbMessage.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            sbMessage.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            sbMessage.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
            sbMessage.Append("</UserContact>")

            sbMessage.Append("</System>")

            Return sbMessage.ToString
        End Function

        ''' <summary>
        ''' Writes the full scan message in a fixed element order.
        ''' Scan.ScanFunction.RealTwainDefault and Scan.ScanToUsb must be non-null, because both are
        ''' dereferenced without checks.
        ''' </summary>
        Public Shared Function GetPermanentSettingScanMessage( _
                                ByVal Scan As DataObjectV422.Device.AdminSetting.Permanent.CScan, _
                                ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder

            sbMessage.Append("<Scan>")
            sbMessage.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            sbMessage.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            sbMessage.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            sbMessage.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))

            sbMessage.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            sbMessage.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            sbMessage.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))

            sbMessage.Append("</Scan>")

            Return sbMessage.ToString
        End Function

        ''' <summary>
        ''' Builds an abbreviated scan message that holds only what must be sent. It works on a
        ''' copy, drops members never sent here, and drops lists that Equals reports unchanged from
        ''' oldScan. It protects CRLF in content text through serialization, adds ArraySize counts
        ''' and renames "Setting" to "Info" inside tags. It returns "" when nothing remains, with
        ''' harfHasen recording whether anything does. Exceptions from the XML steps are rethrown.
        ''' </summary>
        Public Shared Function GetPermanentSettingAbbrScanMessage( _
                                ByVal Scan As DataObjectV422.Device.AdminSetting.Permanent.CScan, _
                                ByVal oldScan As DataObjectV422.Device.AdminSetting.Permanent.CScan, _
                                ByVal MessageNamespace As String) As String

            Dim abbrScan As DataObjectV422.Device.AdminSetting.Permanent.CScan = Scan.Copy()
            Dim CRLFEncoder As String
            Dim harfHasen As Boolean = False
            Dim count As Integer
            ' The seed is the current tick count reduced modulo Integer.MaxValue, so
            ' Convert.ToInt32 always fits. The marker is a fixed prefix, a random non-negative
            ' integer and ";", so it differs between calls.
            Dim nowTime As DateTime = DateTime.Now
            'make new Random
            Dim _random As New Random(System.Convert.ToInt32(nowTime.Ticks Mod Integer.MaxValue))

            'make encoder
            CRLFEncoder = "#0A0D" & _random.Next().ToString & ";"

            With abbrScan
                ' These members are always removed from the abbreviated message, whether or not
                ' they changed.
                .CompactPdfQuality = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing
                ' ContentSettingList must be non-null. When it differs from oldScan's, each item's
                ' CRLF pairs are swapped for the marker directly on the copied list's items before
                ' serialization.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    For count = 0 To .ContentSettingList.Count - 1
                        Dim contentSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CContentSetting = .ContentSettingList.Item(count)
                        If contentSetting.Content IsNot Nothing AndAlso _
                    contentSetting.Content.Length > 0 Then
                            ' For example, a Content value of "line1" CRLF "line2" is serialized
                            ' as "line1", the marker, "line2", and then turned back by the replace
                            ' right after serialization.
                            If InStr(contentSetting.Content, vbCrLf) > 0 Then
                                contentSetting.Content = contentSetting.Content.Replace(vbCrLf, CRLFEncoder)
                            End If
                        End If
                        contentSetting = Nothing
                    Next count
                End If
                ' Prefix, subject and suffix lists are only dropped when unchanged. Unlike
                ' content, their text gets no CRLF protection.
                If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                    .PrefixSettingList = Nothing
                End If
                If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                    .SubjectSettingList = Nothing
                End If
                If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                    .SuffixSettingList = Nothing
                End If
                ' A changed ScanDefault is enough on its own to make the message non-empty, even
                ' if every list was dropped.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    harfHasen = True
                End If
                ' The searchable PDF language list is never part of the abbreviated message.
                .SearchablePdfLanguageList = Nothing
            End With

            ' The marker is replaced by CRLF right after serializing, so the serializer never sees
            ' the original CRLF pairs in content text.
            Dim strXML As String = CXmlSerializeUtility.GetSerializedXml(abbrScan, GetType(DataObjectV422.Device.AdminSetting.Permanent.CScan), MessageNamespace)
            'change CRLF
            strXML = strXML.Replace(CRLFEncoder, vbCrLf)

            Dim searchDoc As XmlDocument = New XmlDocument
            ' PreserveWhitespace keeps whitespace-only text nodes of the serialized output in the
            ' loaded document and in the InnerXml read later.
            searchDoc.PreserveWhitespace = True
            searchDoc.LoadXml(strXML)

            Dim nodes As XmlNodeList
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(searchDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim newNode As XmlElement
            Dim parentNode As XmlNode
            Try
                'Add AraySize ofr Content
                nodes = searchDoc.SelectNodes("//ContentInfo")
                ' Lists dropped as unchanged produce no nodes here, so an ArraySize is added, and
                ' harfHasen set, only for lists that are sent. For example, three ContentInfo
                ' elements give <ArraySize>3</ArraySize> before the first child of their parent.
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = searchDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    harfHasen = True
                End If
                'Add AraySize ofr subject
                nodes = searchDoc.SelectNodes("//SubjectInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = searchDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    harfHasen = True
                End If
                'Add AraySize ofr Prefix
                nodes = searchDoc.SelectNodes("//PrefixInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = searchDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    harfHasen = True
                End If
                'Add AraySize ofr Suffix
                nodes = searchDoc.SelectNodes("//SuffixInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = searchDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    harfHasen = True
                End If


                ' The inner XML of the first Scan element is rewrapped in a bare <Scan> tag, which
                ' leaves out that element's own attributes. For example, an element named
                ' ContentSettingList then becomes ContentInfoList.
                If harfHasen Then
                    strXML = "<Scan>" & searchDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    strXML = System.Text.RegularExpressions.Regex.Replace(strXML, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                    Return strXML
                Else
                    ' An empty string tells the caller that nothing differs from oldScan and there
                    ' is nothing to send.
                    strXML = ""
                    Return strXML
                End If
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its original stack
                ' trace.
                Throw
            Finally
                searchDoc = Nothing
                nodes = Nothing
                nsmgr = Nothing
                parentNode = Nothing
                newNode = Nothing
                abbrScan = Nothing
            End Try

            ' An exception in the Try block is passed on to the caller.
            Return strXML

        End Function

        ''' <summary>
        ''' Writes the weekly timer message. Every Enable value is lowercased, so those strings must
        ''' be non-null, and LunchTime and OverTime must exist. Each WeeklyTimerSetting gives
        ''' Enable, Week and OnTime and OffTime with Hour and Minute, in list order after an
        ''' ArraySize.
        ''' </summary>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage( _
                        ByVal WeeklyTimer As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                        ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder

            sbMessage.Append("<WeeklyTimer>")

            ' ToLower normalizes the flag text, so "True" is sent as "true".
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))

            sbMessage.Append("<WeeklyTimerSettingList>")
            ' The count is written before the items, so it matches the number of
            ' WeeklyTimerSetting elements that the loop appends.
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", WeeklyTimer.WeeklyTimerSettingList.Count))
            For count As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                Dim WeeklyTimerSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = _
                                                  WeeklyTimer.WeeklyTimerSettingList.Item(count)
                sbMessage.Append("<WeeklyTimerSetting>")
                sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimerSetting.Enable.ToLower))
                sbMessage.Append(String.Format("<Week>{0}</Week>", WeeklyTimerSetting.Week))
                sbMessage.Append("<OnTime>")
                sbMessage.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimerSetting.OnTime.Hour))
                sbMessage.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimerSetting.OnTime.Minute))
                sbMessage.Append("</OnTime>")
                sbMessage.Append("<OffTime>")
                sbMessage.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimerSetting.OffTime.Hour))
                sbMessage.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimerSetting.OffTime.Minute))
                sbMessage.Append("</OffTime>")
                sbMessage.Append("</WeeklyTimerSetting>")
            Next
            sbMessage.Append("</WeeklyTimerSettingList>")

            sbMessage.Append("<LunchTime>")
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower))
            sbMessage.Append("<OnTime>")
            sbMessage.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            sbMessage.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            sbMessage.Append("</OnTime>")
            sbMessage.Append("<OffTime>")
            sbMessage.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            sbMessage.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            sbMessage.Append("</OffTime>")
            sbMessage.Append("</LunchTime>")


            sbMessage.Append("<OverTime>")
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
            ' The overtime password passes through ToSafeHtml, unlike the numeric hour and minute
            ' values.
            sbMessage.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            sbMessage.Append("</OverTime>")

            sbMessage.Append("</WeeklyTimer>")

            Return sbMessage.ToString
        End Function

        ''' <summary>
        ''' Writes the TSI configuration, with Enable lowercased and NotExistSpecifiedBox copied as
        ''' it is. Then come an ArraySize and one &lt;Tsi&gt; element per TsiList entry, built by
        ''' GetTsiSettingMessage, so the Tsi layout is defined only there.
        ''' </summary>
        Public Shared Function GetPermanentSettingTsiMessage( _
                        ByVal Tsi As DataObjectV422.Device.AdminSetting.Permanent.CTsi, _
                        ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder

            sbMessage.Append("<TsiConfiguration>")
            sbMessage.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
            sbMessage.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
            sbMessage.Append("<TsiList>")
            sbMessage.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
            For Each Setting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
                sbMessage.Append(GetTsiSettingMessage(Setting, MessageNamespace))
            Next
            sbMessage.Append("</TsiList>")
            sbMessage.Append("</TsiConfiguration>")
            Return sbMessage.ToString
        End Function

        ''' <summary>
        ''' Writes one &lt;Tsi&gt; element. Index and Destination are always present, and TsiInfo is
        ''' present unless the destination is none. At most one number follows, chosen in this
        ''' priority: AbbrNo, then GroupAbbrNo, then BoxNo. For example, a box destination gives
        ''' Index, Destination, TsiInfo, BoxNo.
        ''' </summary>
        Public Shared Function GetTsiSettingMessage( _
                        ByVal TsiSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
                        ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder

            sbMessage.Append("<Tsi>")

            sbMessage.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sbMessage.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
            If Not TsiSetting.IsDestinationNone Then
                sbMessage.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If
            If TsiSetting.IsDestinationAbbr Then
                sbMessage.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                sbMessage.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                sbMessage.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            sbMessage.Append("</Tsi>")

            Return sbMessage.ToString
        End Function

        ''' <summary>
        ''' Writes a single TSI entry wrapped in TsiConfiguration and TsiConfiguration2, with no
        ''' ArraySize or Enable. Its Tsi body repeats GetTsiSettingMessage line for line, so a
        ''' change to the Tsi layout has to be made in both methods.
        ''' </summary>
        Public Shared Function GetTsi2SettingMessage( _
                         ByVal TsiSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
                         ByVal MessageNamespace As String) As String

            Dim sbMessage As New System.Text.StringBuilder

            sbMessage.Append("<TsiConfiguration>")
            sbMessage.Append("<TsiConfiguration2>")
            sbMessage.Append("<Tsi>")

            sbMessage.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sbMessage.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
            If Not TsiSetting.IsDestinationNone Then
                sbMessage.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If
            If TsiSetting.IsDestinationAbbr Then
                sbMessage.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                sbMessage.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                sbMessage.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            sbMessage.Append("</Tsi>")
            sbMessage.Append("</TsiConfiguration2>")
            sbMessage.Append("</TsiConfiguration>")

            Return sbMessage.ToString
        End Function

    End Class

End Namespace
