' Builds XML message text from device setting objects and prepares an authentication server group
' setting before it is sent. normalizeEmptyAuthServer edits its argument in place: it rebuilds the
' server list so entered servers keep only the detail block that matches their type, and servers
' that are not entered are cut down to an Entry "false" stub. It then clears the entry state of
' groups and servers flagged Deleted or NotRegistered. The referral licence, device general info
' and full scan builders append formatted elements to a StringBuilder. The abbreviated scan
' builder copies the scan, drops parts that match an older scan, serializes the rest through
' CXmlSerializeUtility, and then edits the XML to add ArraySize counts and rename tags.
#Region " Imports "

Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

#End Region

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Returns without doing anything when the setting or its server list is Nothing. Otherwise
        ''' the server list and the flagged groups and servers in all five group and server lists
        ''' are changed on the passed object itself, and nothing is returned.
        ''' </summary>
        Private Overloads Shared Sub normalizeEmptyAuthServer(ByVal serverGroupSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CServerGroupSetting)

            If serverGroupSetting Is Nothing Then

                Exit Sub

            End If

            If serverGroupSetting.AuthenticationServerInfoList Is Nothing Then

                Exit Sub

            End If

            Dim backAuthServerInfo As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' The loop walks this copy while the live list is cleared and refilled. Servers are
            ' added back in their original order, one for each element of the copy, so the count
            ' never changes.
            Dim backAuthServerList As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverGroupSetting.AuthenticationServerInfoList.Copy()

            serverGroupSetting.AuthenticationServerInfoList.Clear()
            For Each workAuthServerInfo As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo In backAuthServerList
                If (workAuthServerInfo.IsEntryInfo = True) Then
                    ' A per-item copy is taken before the three detail blocks are cleared, so the
                    ' one block that matches the server type can be restored from it. For example,
                    ' an Ldap server that carries both LdapServerInfo and NtlmInfo ends with only
                    ' LdapServerInfo.
                    backAuthServerInfo = workAuthServerInfo.Copy()
                    workAuthServerInfo.ActiveDirectoryInfo = Nothing
                    workAuthServerInfo.LdapServerInfo = Nothing
                    workAuthServerInfo.NtlmInfo = Nothing
                    ' A server type that matches none of the four cases leaves all three detail
                    ' blocks Nothing.
                    Select Case workAuthServerInfo.WhatIsMyServerType
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            workAuthServerInfo.ActiveDirectoryInfo = backAuthServerInfo.ActiveDirectoryInfo
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ldap
                            workAuthServerInfo.LdapServerInfo = backAuthServerInfo.LdapServerInfo
                            With workAuthServerInfo.LdapServerInfo
                                ' Nothing, empty or whitespace-only values become Nothing, while
                                ' real values are kept. For example, PortNo "  " becomes Nothing
                                ' and PortNo "389" stays "389". The same rule is applied to
                                ' TimeOut, SslPortNo and PortNo.
                                If String.IsNullOrWhiteSpace(workAuthServerInfo.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(workAuthServerInfo.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(workAuthServerInfo.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        ' Ntlmv2 and Ntlm servers both keep the same NtlmInfo block.
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            workAuthServerInfo.NtlmInfo = backAuthServerInfo.NtlmInfo
                        Case DataObjectV613.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            workAuthServerInfo.NtlmInfo = backAuthServerInfo.NtlmInfo
                    End Select
                    serverGroupSetting.AuthenticationServerInfoList.Add(workAuthServerInfo)
                Else
                    ' A server that is not entered is reduced to a stub: Entry is "false" and its
                    ' name, type, edit flag and all detail blocks are cleared. It still keeps its
                    ' place in the list.
                    backAuthServerInfo = workAuthServerInfo.Copy()
                    workAuthServerInfo.Entry = "false"
                    workAuthServerInfo.ActiveDirectoryInfo = Nothing
                    workAuthServerInfo.LdapServerInfo = Nothing
                    workAuthServerInfo.NtlmInfo = Nothing
                    workAuthServerInfo.ServerName = Nothing
                    workAuthServerInfo.ServerType = Nothing
                    workAuthServerInfo.EditFlag = Nothing
                    serverGroupSetting.AuthenticationServerInfoList.Add(workAuthServerInfo)
                End If
            Next

            ' Groups being deleted or left empty lose their first server selection and are no longer
            ' marked for entry.
            For Each workServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo In serverGroupSetting.ServerGroupInfoList
                If workServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Or workServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    workServerGroupInfo.ServerSelect1 = Nothing
                    workServerGroupInfo.IsEntryInfo = False
                End If
            Next

            ' This runs over the rebuilt list: an entered server that is Deleted or NotRegistered
            ' keeps its detail block but ends up with IsEntryInfo False.
            For Each workAuthServer As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo In serverGroupSetting.AuthenticationServerInfoList
                If workAuthServer.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Or workAuthServer.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    workAuthServer.IsEntryInfo = False
                End If
            Next

            ' ICC server groups follow the same rule as the server groups above: they lose
            ' ServerSelect1 and are no longer marked for entry.
            For Each workIccServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo In serverGroupSetting.IccServerGroupInfoList
                If workIccServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Or workIccServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    workIccServerGroupInfo.ServerSelect1 = Nothing
                    workIccServerGroupInfo.IsEntryInfo = False
                End If
            Next

            ' ICC group-server entries only lose IsEntryInfo; they have no server selection to
            ' clear.
            For Each workIccServerGroupServerInfo As DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo In serverGroupSetting.IccServerGroupServerInfoList
                If workIccServerGroupServerInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Or workIccServerGroupServerInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    workIccServerGroupServerInfo.IsEntryInfo = False
                End If
            Next

            ' Simple server groups follow the same rule as the other groups.
            For Each simpleServerGroupInfo As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo In serverGroupSetting.SimpleServerGroupInfoList
                If simpleServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Or simpleServerGroupInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    simpleServerGroupInfo.ServerSelect1 = Nothing
                    simpleServerGroupInfo.IsEntryInfo = False
                End If
            Next

            ' Simple group-server entries, like the ICC ones, only have IsEntryInfo cleared.
            For Each simpleServerGroupServer As DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo In serverGroupSetting.SimpleServerGroupServerInfoList
                If simpleServerGroupServer.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Or simpleServerGroupServer.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    simpleServerGroupServer.IsEntryInfo = False
                End If
            Next

        End Sub

        ''' <summary>
        ''' Counts every element named recordName anywhere in the document and inserts
        ''' &lt;ArraySize&gt;count&lt;/ArraySize&gt; as the first child of the first match's parent.
        ''' For example, &lt;List&gt;&lt;Item/&gt;&lt;Item/&gt;&lt;Item/&gt;&lt;/List&gt; becomes
        ''' &lt;List&gt;&lt;ArraySize&gt;3&lt;/ArraySize&gt;&lt;Item/&gt;…&lt;/List&gt;. If the
        ''' matches sit under different parents, the total still goes into the first parent only.
        ''' With no match, the XML comes back re-serialized but otherwise unchanged.
        ''' </summary>
        Private Overloads Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String

            Dim updateXml As New XmlDocument
            Dim updateSourceXml As String
            ' With no resolver set, external entities and DTDs referenced by sourceXml are not
            ' fetched while the text is loaded.
            updateXml.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed sourceXml throws to the caller, while
            ' failures in the XPath step (for example, a recordName that is not a valid name) give
            ' "".
            updateXml.LoadXml(sourceXml)

            Try
                Dim ndl As XmlNodeList = updateXml.SelectNodes("//" + recordName)

                If ndl.Count > 0 Then

                    Dim ancestor As XmlNode = ndl(0).ParentNode
                    Dim ez As XmlElement = updateXml.CreateElement("ArraySize")
                    ez.InnerText = ndl.Count.ToString
                    ancestor.InsertBefore(ez, ancestor.FirstChild)

                End If

                updateSourceXml = updateXml.InnerXml

            Catch ex As Exception
                ' An empty string is how this method reports failure; callers get no exception
                ' from the selection step.
                updateSourceXml = ""
            End Try

            Return updateSourceXml

        End Function

        ''' <summary>
        ''' 参照ライセンス定義モデル->参照ライセンス設定XMLメッセージテキスト
        ''' </summary>
        ''' <param name="ReferLicenceSetting">参照ライセンス定義モデル</param>
        ''' <returns>参照ライセンス設定XMLメッセージテキスト</returns>
        Public Overloads Shared Function GetReferLicenceSettingMessage( _
            ByVal ReferLicenceSetting As DataObjectV613.Device.AdminSetting.Permanent.CReferLicenceSetting, _
            ByVal MessageNamespace As String _
            ) As String

            Dim settingClone As DataObjectV613.Device.AdminSetting.Permanent.CReferLicenceSetting = _
                ReferLicenceSetting.Copy()

            Dim xmlElementFormat As String = _
                "<ReferLicenceGroup>" + _
                 "<ReferGroupNo>{0}</ReferGroupNo>" + _
                 "<ReferGroupName>{1}</ReferGroupName>" + _
                 "<ReferPossibleLevel>{2}</ReferPossibleLevel>" + _
             "</ReferLicenceGroup>"
            Dim xmlElementFormat_ArraySize As String = "<ArraySize>{0}</ArraySize>"

            Try

                Dim resultMessage As New StringBuilder

                resultMessage.Append("<ReferLicence>")
                resultMessage.Append("<ReferLicenceGroupList>")
                ' The count is written before the groups. Two groups give
                ' <ArraySize>2</ArraySize>, and an empty list gives <ArraySize>0</ArraySize> with
                ' no group elements.
                resultMessage.Append(String.Format(xmlElementFormat_ArraySize, ReferLicenceSetting.ReferLicenceGroupList.Count))
                For Each referLicenceGroup As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    ' Only ReferGroupName is escaped through ToSafeHtml; ReferGroupNo and
                    ' ReferPossibleLevel are inserted as they are.
                    Dim itemMessage As String = String.Format( _
                        xmlElementFormat, _
                        referLicenceGroup.ReferGroupNo, _
                        ToSafeHtml(referLicenceGroup.ReferGroupName), _
                        referLicenceGroup.ReferPossibleLevel _
                        )
                    resultMessage.Append(itemMessage)
                Next
                resultMessage.Append("</ReferLicenceGroupList>")
                resultMessage.Append("</ReferLicence>")

                GetReferLicenceSettingMessage = resultMessage.ToString()
            Catch ex As Exception
                ' Any exception while building, such as a Nothing group list, gives "" rather than
                ' a partial message.
                GetReferLicenceSettingMessage = ""
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Writes GeneralContact and then UserContact in a fixed element order, and passes every
        ''' value through ToSafeHtml. There is no Try, so a Nothing GeneralContact or UserContanct
        ''' raises its exception to the caller.
        ''' </summary>
        Public Overloads Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DataObjectV613.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, _
                                                                         ByVal MessageNamespace As String) As String
            Dim msg As New StringBuilder

            msg.Append("<System>")

            msg.Append("<GeneralContact>")
            msg.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            msg.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            msg.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            msg.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            msg.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            msg.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            msg.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            msg.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            msg.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            msg.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            msg.Append("</GeneralContact>")

            msg.Append("<UserContact>")
            msg.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            msg.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            msg.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            msg.Append(String.Format("<InternalNumber>{0}</InternalNumber>", ToSafeHtml(DeviceGeneralInfo.UserContanct.InternalNumber)))
            msg.Append("</UserContact>")

            msg.Append("</System>")

            Return msg.ToString

        End Function

        ''' <summary>
        ''' Writes the full scan message in a fixed order. Apart from AnyString, the values are
        ''' inserted without escaping, and Nothing values come out as empty elements through
        ''' String.Format.
        ''' </summary>
        Public Overloads Shared Function GetPermanentSettingScanMessage(ByVal Scan As DataObjectV613.Device.AdminSetting.Permanent.CScan, _
                                                                       ByVal MessageNamespace As String) As String
            Dim msg As New StringBuilder

            msg.Append("<Scan>")

            msg.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))

            msg.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            msg.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            msg.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            msg.Append(String.Format("<PrefixSuffixDefaultNo>{0}</PrefixSuffixDefaultNo>", Scan.PrefixSuffixDefaultNo))
            msg.Append(String.Format("<CompactPDFOperationSetting>{0}</CompactPDFOperationSetting>", Scan.CompactPDFOperationSetting))
            msg.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            msg.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            msg.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            msg.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            msg.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            msg.Append("<ScanFileNameSetting>")
            msg.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            msg.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' AnyString is written only when AddString is exactly "AnyString"; any other choice
            ' leaves the element out.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                msg.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            msg.Append("</ScanFileNameSetting>")

            msg.Append("<SearchablePdfFileNameCreate>")
            msg.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            ' Enable is always written, but MaxLength and FileNameConfirm are added only when
            ' IsEnable is true.
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                msg.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                msg.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            msg.Append("</SearchablePdfFileNameCreate>")

            msg.Append(String.Format("<ADFSkewSetting>{0}</ADFSkewSetting>", Scan.ADFSkewSetting))
            msg.Append("</Scan>")

            Return msg.ToString

        End Function

        ''' <summary>
        ''' Builds a change-only scan message by comparing Scan with oldScan. It returns "" when
        ''' nothing worth sending differs, and otherwise returns serialized XML with ArraySize
        ''' counts and tags renamed from "Setting" to "Info".
        ''' </summary>
        Public Overloads Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DataObjectV613.Device.AdminSetting.Permanent.CScan, ByVal oldScan As DataObjectV613.Device.AdminSetting.Permanent.CScan, _
                                                                        ByVal MessageNamespace As String) As String

            Dim isArraySize As Boolean = False

            ' The clone is edited so the caller's Scan is left unchanged. Members set to Nothing
            ' here are left for the serializer to omit.
            Dim cloneScan As DataObjectV613.Device.AdminSetting.Permanent.CScan = Scan.Copy()

            ' Bug 1004 Start
            ' 特殊文字 タッチパネルに表示する時改行コードになるためタッチパネルに表示する時放棄メッセージを改行コードに変更
            Dim rand As System.Random
            Dim seedValue As Date = DateTime.Now
            ' Ticks Mod Integer.MaxValue keeps the seed within Int32 range, so Convert.ToInt32
            ' does not overflow. The random suffix varies between calls, which makes it unlikely
            ' that the token already appears in real content.
            rand = New System.Random(System.Convert.ToInt32(seedValue.Ticks Mod Integer.MaxValue))
            ' Each CRLF in a content value is swapped for this token before serialization and
            ' swapped back afterwards. For example, "A" CRLF "B" becomes "A" + token + "B" in the
            ' object and is "A" CRLF "B" again in resXml.
            Dim replaceToken As String = "#0A0D" + rand.Next().ToString + ";"
            ' Bug 1004 End

            With cloneScan
                ' These members are always dropped from the abbreviated message, whether or not
                ' they changed.
                .CompactPdfQuality = Nothing
                .CompactPDFOperationSetting = Nothing
                .ADFSkewSetting = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing


                ' An unchanged content list is dropped. A changed list is sent in full with line
                ' breaks tokenized, and its ContentInfo elements later set isArraySize.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    For i As Integer = 0 To .ContentSettingList.Count - 1
                        Dim workContentSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSetting = .ContentSettingList(i)
                        If (workContentSetting.Content IsNot Nothing AndAlso workContentSetting.Content.Length > 0 AndAlso _
                        InStr(workContentSetting.Content, vbCrLf) > 0) Then
                            workContentSetting.Content = workContentSetting.Content.Replace(vbCrLf, replaceToken)
                        End If
                    Next
                End If

                ' Unchanged prefix, subject and suffix lists are dropped. A changed list remains,
                ' and its Info elements later trigger ArraySize and a non-empty result.
                If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                    .PrefixSettingList = Nothing
                End If

                If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                    .SubjectSettingList = Nothing
                End If

                If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                    .SuffixSettingList = Nothing
                End If


                ' A changed ScanDefault forces a message even when no list changed, because it
                ' sets isArraySize directly.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    isArraySize = True
                End If

                ' The searchable PDF language list is never sent in this message.
                .SearchablePdfLanguageList = Nothing

            End With

            Dim resXml As String = CXmlSerializeUtility.GetSerializedXml(cloneScan, _
                                                                   GetType(DataObjectV613.Device.AdminSetting.Permanent.CScan), _
                                                                   MessageNamespace)

            ' Bug 1004 Start
            ' 特殊文字 タッチパネルに表示する時改行コードになるためタッチパネルに表示する時放棄メッセージを改行コードに変更
            resXml = resXml.Replace(replaceToken, vbCrLf)
            ' Bug 1004 End

            Dim doc As New XmlDocument
            ' Whitespace is preserved so the CRLFs restored in text values survive the load and
            ' are still present in the InnerXml read later.
            doc.PreserveWhitespace = True
            doc.LoadXml(resXml)

            Dim nsMgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim ndl As XmlNodeList
            Dim ancestor As XmlNode
            Dim ez As XmlElement

            Try
                '内容情報
                ndl = doc.SelectNodes("//ContentInfo")

                ' The same insertion as appendArraySizeTag is repeated for each record name here,
                ' and each one also marks that the message must be sent. For example, two
                ' ContentInfo elements add <ArraySize>2</ArraySize> as the first child of their
                ' parent.
                If ndl.Count > 0 Then

                    ancestor = ndl(0).ParentNode
                    ez = doc.CreateElement("ArraySize")
                    ez.InnerText = ndl.Count.ToString
                    ancestor.InsertBefore(ez, ancestor.FirstChild)
                    isArraySize = True

                End If

                '件名情報
                ndl = doc.SelectNodes("//SubjectInfo")

                If ndl.Count > 0 Then

                    ancestor = ndl(0).ParentNode
                    ez = doc.CreateElement("ArraySize")
                    ez.InnerText = ndl.Count.ToString
                    ancestor.InsertBefore(ez, ancestor.FirstChild)
                    isArraySize = True

                End If

                '先頭情報
                ndl = doc.SelectNodes("//PrefixInfo")

                If ndl.Count > 0 Then

                    ancestor = ndl(0).ParentNode
                    ez = doc.CreateElement("ArraySize")
                    ez.InnerText = ndl.Count.ToString
                    ancestor.InsertBefore(ez, ancestor.FirstChild)
                    isArraySize = True

                End If

                '末尾情報
                ndl = doc.SelectNodes("//SuffixInfo")

                If ndl.Count > 0 Then

                    ancestor = ndl(0).ParentNode
                    ez = doc.CreateElement("ArraySize")
                    ez.InnerText = ndl.Count.ToString
                    ancestor.InsertBefore(ez, ancestor.FirstChild)
                    isArraySize = True

                End If

                ' PrefixSuffixDefaultNo is never cleared on the clone, so it is always serialized.
                ' This check makes a change to it alone enough to send the message.
                If Not Scan.PrefixSuffixDefaultNo.Equals(oldScan.PrefixSuffixDefaultNo) Then
                    isArraySize = True
                End If

                If isArraySize Then
                    ' When anything is to be sent, the root is rebuilt as a bare <Scan> around the
                    ' inner XML of the first Scan element, so attributes on the serialized root
                    ' are not carried over. The Replace that follows renames "Setting" to "Info"
                    ' inside the tags only; text values stay as they are.
                    resXml = "<Scan>" + doc.SelectSingleNode("//Scan").InnerXml + "</Scan>"

                    'XmlSerializerを使った場合、Setting->Infoになってしまった要素をここで書き換える
                    resXml = System.Text.RegularExpressions.Regex.Replace(resXml, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))

                    Return resXml
                End If

                ' An empty string tells the caller that, apart from the members that are always
                ' dropped, nothing differs from oldScan.
                Return ""
            Catch ex As Exception
                ' Exceptions are rethrown unchanged; unlike the other builders here, this one does
                ' not turn failure into "".
                Throw
            Finally
                ' These reference clears run before either Return takes effect, and they do not
                ' change the string already chosen for return.
                doc = Nothing
                ndl = Nothing
                nsMgr = Nothing
                ancestor = Nothing
                ez = Nothing
                cloneScan = Nothing
            End Try

            ' Not reached: every path in the Try returns, and an exception is passed on to the
            ' caller.
            Return resXml

        End Function

    End Class

End Namespace
