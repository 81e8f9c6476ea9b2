' Builds XML message strings for referable-licence groups, device contact details and scan
' administrator settings, and tidies authentication server settings in place. Most Get…Message
' functions concatenate element strings in a fixed order. The abbreviated scan message instead
' serializes a trimmed copy of the settings with CXmlSerializeUtility, then reloads the result as
' an XmlDocument and rewrites it. Repeated records are preceded by an ArraySize element holding
' their count, placed as the first child of their parent. normalizeEmptyAuthServer mutates the
' object it receives and returns nothing, so callers see its changes on their own instance.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.UserInformation
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports System.Text

Namespace Utility
    Partial Public Class CMessageUtility

#Region " Member variable "

#End Region

#Region " Properties & Event & Delegates "

#End Region

#Region " Constructor & Finalizer "

#End Region

#Region " Public Methods "

#End Region

#Region " Protected,Friend Methods "

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Leaves each authentication server entry with only the data for its own server type, or
        ''' turns it into an empty unregistered entry. It then clears selections and entry flags on
        ''' groups and servers whose EditFlag is Deleted or NotRegistered. A Nothing setting or a
        ''' Nothing server list returns at once with nothing changed.
        ''' </summary>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverGroupSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting)
            If (serverGroupSetting Is Nothing OrElse serverGroupSetting.AuthenticationServerInfoList Is Nothing) Then
                Exit Sub
            End If

            ' The snapshot is needed because the live list is cleared on the next line and
            ' refilled from inside the loop. The loop therefore never walks the list it is adding
            ' to. Every item is re-added, so the count and order stay the same.
            Dim tempList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverGroupSetting.AuthenticationServerInfoList.Copy

            serverGroupSetting.AuthenticationServerInfoList.Clear()
            For Each serverInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo In tempList
                Dim cloneHolded As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
                ' Entries flagged as entries keep their server name and type. Only the sub-info
                ' blocks are reset, and the one matching the type is then restored from
                ' cloneHolded.
                If serverInfo.IsEntryInfo Then
                    ' cloneHolded keeps the values from before the three sub-info properties are
                    ' set to Nothing just below, so the matching one can be put back.
                    cloneHolded = serverInfo.Copy
                    'AuthServerInfoが、Entry=Trueで送られてきた場合は、EditFlag=None以外の場合でも空のAuthServerInfoとみなす
                    serverInfo.ActiveDirectoryInfo = Nothing
                    serverInfo.LdapServerInfo = Nothing
                    serverInfo.NtlmInfo = Nothing

                    ' Example: a server whose type is Ldap but which also carries
                    ' ActiveDirectoryInfo and NtlmInfo ends up with only LdapServerInfo set. An
                    ' unmatched type falls to Case Else and keeps none of the three blocks.
                    Select Case serverInfo.WhatIsMyServerType
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            serverInfo.ActiveDirectoryInfo = cloneHolded.ActiveDirectoryInfo

                            'AD Serverのサーバロケータ設定が行われていて、かつ ADの設定に変更が無かった場合
                            'サーバロケータ設定を消去し、サーバロケータ設定随分がなかったかのようにする
                            If serverInfo.ActiveDirectoryInfo IsNot Nothing AndAlso serverInfo.ActiveDirectoryInfo.IsActiveDirectorySRVRecord = False Then

                                ' When the AD info does not use SRV-record lookup, the domain
                                ' controller host name and site name are dropped. Only the
                                ' remaining AD settings then go forward.
                                serverInfo.ActiveDirectoryInfo.ActiveDirectoryDCHostName = Nothing
                                serverInfo.ActiveDirectoryInfo.ActiveDirectorySiteName = Nothing
                            End If

                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.AuthServerType.Ldap
                            serverInfo.LdapServerInfo = cloneHolded.LdapServerInfo
                            ' The three checks below only turn blank strings into Nothing.
                            ' Non-blank values are kept exactly as received.
                            With serverInfo.LdapServerInfo

                                ' A whitespace-only value becomes Nothing.
                                If String.IsNullOrWhiteSpace(serverInfo.LdapServerInfo.TimeOut) Then .TimeOut = Nothing
                                If String.IsNullOrWhiteSpace(serverInfo.LdapServerInfo.SslPortNo) Then .SslPortNo = Nothing
                                If String.IsNullOrWhiteSpace(serverInfo.LdapServerInfo.PortNo) Then .PortNo = Nothing
                            End With

                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            serverInfo.NtlmInfo = cloneHolded.NtlmInfo
                        ' Ntlm and Ntlmv2 share one NtlmInfo block, so both restore the same
                        ' property.
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            serverInfo.NtlmInfo = cloneHolded.NtlmInfo
                        Case Else
                    End Select

                    serverGroupSetting.AuthenticationServerInfoList.Add(serverInfo)
                Else
                    ' The copy taken here is not read again in this branch, because everything but
                    ' Entry is cleared.
                    cloneHolded = serverInfo.Copy
                    'AuthServerInfoが、Entry=Falseで送られてきた場合は、EditFlag=Noneの場合のみ空のAuthServerInfoとみなす
                    ' Entry以外を初期化。
                    serverInfo.Entry = "false"
                    serverInfo.ActiveDirectoryInfo = Nothing
                    serverInfo.LdapServerInfo = Nothing
                    serverInfo.NtlmInfo = Nothing
                    serverInfo.ServerName = Nothing
                    serverInfo.ServerType = Nothing
                    ' Setting NotRegistered here also means the loop over
                    ' AuthenticationServerInfoList further down sets IsEntryInfo to False for this
                    ' entry.
                    serverInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    serverGroupSetting.AuthenticationServerInfoList.Add(serverInfo)
                End If
            Next

            ' The group loops that follow run after the server list has been rebuilt. They apply
            ' the same Deleted/NotRegistered rule to each list in serverGroupSetting, and each
            ' list is left unchanged in length.
            For Each serverGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupInfo In serverGroupSetting.ServerGroupInfoList
                If (serverGroupInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Or (serverGroupInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                    'サーバーグループ設定のEditFlag=DeleteまたはNoneの場合サーバー1の情報をクリアする
                    serverGroupInfo.ServerSelect1 = Nothing
                    serverGroupInfo.IsEntryInfo = False
                End If
            Next

            ' This pass catches both entries that arrived as Deleted or NotRegistered and the
            ' non-entry items just reset to NotRegistered above. Example: an item with IsEntryInfo
            ' False and EditFlag Modified becomes NotRegistered, then IsEntryInfo False here.
            For Each serverInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo In serverGroupSetting.AuthenticationServerInfoList
                If (serverInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Or (serverInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                    'サーバー情報設定のEditFlag=DeleteまたはNoneの場合サーバー情報のEntry=False
                    serverInfo.IsEntryInfo = False
                End If
            Next

            ' For IC card server groups there are two independent checks. The EditFlag rule, and
            ' separately, clearing the write-setting fields whenever card-information writing is
            ' disabled, whatever the EditFlag is.
            For Each iccServerGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupInfo In serverGroupSetting.IccServerGroupInfoList
                If (iccServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Or (iccServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                    'ICカードサーバーグループ情報設定のEditFlag=DeleteまたはNoneの場合
                    'サーバー1の情報をクリアしてEntry=Falseにする
                    iccServerGroupInfo.ServerSelect1 = Nothing
                    iccServerGroupInfo.IsEntryInfo = False
                End If
                'IC情報登録設定のEnableがFalseの場合、ユーザー名の項目と登録IC情報サーバーの項目を空にする
                If (iccServerGroupInfo.CardInformationWriteSetting.IsEnable = False) Then
                    iccServerGroupInfo.CardInformationWriteSetting.UserNameSelect = Nothing
                    iccServerGroupInfo.CardInformationWriteSetting.RegistIccInfoServer = Nothing
                End If
            Next

            ' Server-level IC card items only lose their entry flag; no selection fields are
            ' cleared here.
            For Each iccServerInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CIccServerGroupServerInfo In serverGroupSetting.IccServerGroupServerInfoList
                If (iccServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Or (iccServerInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                    'ICカードサーバー情報設定のEditFlag=DeleteまたはNoneの場合サーバー情報のEntry=False
                    iccServerInfo.IsEntryInfo = False
                End If
            Next

            ' Simple server groups follow the same rule as the ordinary server groups: first
            ' server selection cleared and entry flag False.
            For Each simpleServerGroupInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupInfo In serverGroupSetting.SimpleServerGroupInfoList
                If (simpleServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Or (simpleServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                    simpleServerGroupInfo.ServerSelect1 = Nothing
                    simpleServerGroupInfo.IsEntryInfo = False
                End If
            Next

            For Each simpleServerInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo In serverGroupSetting.SimpleServerGroupServerInfoList
                If (simpleServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Or (simpleServerInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered) Then
                    simpleServerInfo.IsEntryInfo = False
                End If
            Next

        End Sub

        ''' <summary>
        ''' Counts every element named recordName anywhere in the document and inserts an ArraySize
        ''' element with that count before the first child of the first match's parent. Example:
        ''' &lt;List&gt;&lt;Item/&gt;&lt;Item/&gt;&lt;Item/&gt;&lt;/List&gt; becomes
        ''' &lt;List&gt;&lt;ArraySize&gt;3&lt;/ArraySize&gt;&lt;Item/&gt;&lt;Item/&gt;&lt;Item/&gt;&lt;/List&gt;.
        ''' </summary>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim xmlDoc As New System.Xml.XmlDocument
            ' LoadXml sits outside the Try, so malformed XML throws to the caller instead of
            ' producing the empty-string result.
            xmlDoc.LoadXml(sourceXml)
            Try
                ' The "//" path matches at any depth with no namespace prefix. If matches sit
                ' under different parents, the total still goes only under the first one's parent.
                Dim nodes As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//" & recordName)
                If nodes.Count > 0 Then
                    Dim parentNode As System.Xml.XmlNode = nodes(0).ParentNode
                    Dim newNode As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                End If
                ' With no matches the XML comes back reserialized but otherwise unchanged.
                Return xmlDoc.InnerXml
            Catch ex As Exception
                ' Any failure while locating or inserting nodes yields an empty string, never a
                ' partial document.
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' 権限レベル設定のメッセージを生成する
        ''' </summary>
        ''' <param name="ReferLicenceSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetReferLicenceSettingMessage( _
            ByVal ReferLicenceSetting As DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting, _
            ByVal MessageNamespace As String _
            ) As String

            ' Copy runs before the Try, so a Nothing argument throws to the caller instead of
            ' returning an empty string.
            Dim settingClone As DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy
            Dim referLicenceGroupTemplate As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            Dim referLicenceGroupDocument As String
            Dim arrayTemplate As String = "<ArraySize>{0}</ArraySize>"
            Try

                Dim xmlDoc As New StringBuilder
                ' ArraySize is written from the list's Count before the groups are appended.
                ' Example: two groups give <ArraySize>2</ArraySize> followed by two
                ' ReferLicenceGroup elements.
                xmlDoc.Append("<ReferLicence>")
                xmlDoc.Append("<ReferLicenceGroupList>")
                'Arraysize
                xmlDoc.Append(String.Format(arrayTemplate, ReferLicenceSetting.ReferLicenceGroupList.Count))

                For Each referLicenceGroup As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    ' Only the group name goes through ToSafeHtml; the group number and the
                    ' possible level are formatted in as they are.
                    referLicenceGroupDocument = String.Format(referLicenceGroupTemplate, _
                                                            referLicenceGroup.ReferGroupNo, _
                                                            CMessageUtility.ToSafeHtml(referLicenceGroup.ReferGroupName), _
                                                            referLicenceGroup.ReferPossibleLevel)
                    xmlDoc.Append(referLicenceGroupDocument)
                Next
                xmlDoc.Append("</ReferLicenceGroupList>")
                xmlDoc.Append("</ReferLicence>")
                ' Assigning to the function name sets the return value; the empty Finally does not
                ' change it.
                GetReferLicenceSettingMessage = xmlDoc.ToString
            Catch ex As Exception
                ' Any exception while building, for example a Nothing group list, makes the whole
                ' message an empty string.
                GetReferLicenceSettingMessage = ""
            Finally

            End Try

        End Function

        ''' <summary>
        ''' DetailInfoレベル設定のメッセージを生成する(SystemInformation)
        ''' </summary>
        ''' <param name="DeviceGeneralInfo"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceInfoDetailSystemMessage( _
            ByVal DeviceGeneralInfo As DataObjectV71.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, _
            ByVal MessageNamespace As String _
            ) As String
            ' There is no error handling here, so a Nothing DeviceGeneralInfo, GeneralContact or
            ' UserContanct throws to the caller. Elements are always written in this order, each
            ' with a value or empty.
            Dim xmlDoc As New StringBuilder
            xmlDoc.Append("<System>")
            xmlDoc.Append("<GeneralContact>")
            xmlDoc.Append(String.Format("<SiteName>{0}</SiteName>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            xmlDoc.Append(String.Format("<Info>{0}</Info>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            xmlDoc.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            xmlDoc.Append(String.Format("<CorpUrl>{0}</CorpUrl>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            xmlDoc.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            ' PhoneNumber is inserted without ToSafeHtml, unlike the surrounding contact fields.
            xmlDoc.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", DeviceGeneralInfo.GeneralContact.PhoneNumber))
            xmlDoc.Append(String.Format("<EmailAddress>{0}</EmailAddress>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            xmlDoc.Append(String.Format("<UtilityLink>{0}</UtilityLink>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            xmlDoc.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            xmlDoc.Append(String.Format("<DriverUrl>{0}</DriverUrl>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            xmlDoc.Append("</GeneralContact>")
            xmlDoc.Append("<UserContact>")
            xmlDoc.Append(String.Format("<Contact>{0}</Contact>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            xmlDoc.Append(String.Format("<Name>{0}</Name>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            xmlDoc.Append(String.Format("<Location>{0}</Location>", CMessageUtility.ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            ' InternalNumber is likewise inserted as-is, while the other user-contact fields go
            ' through ToSafeHtml.
            xmlDoc.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
            xmlDoc.Append("</UserContact>")
            xmlDoc.Append("</System>")
            Return xmlDoc.ToString
        End Function

        ''' <summary>
        ''' 管理者設定メッセージを生成する。（全項目）（Scan用）
        ''' </summary>
        ''' <param name="Scan"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As DataObjectV71.Device.AdminSetting.Permanent.CScan, _
                                                       ByVal MessageNamespace As String) As String

            ' Writes every scan setting in a fixed order, with no comparison against earlier
            ' values. Only two sections have conditional children.
            Dim xmlDoc As New System.Text.StringBuilder


            xmlDoc.Append("<Scan>")
            xmlDoc.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            xmlDoc.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            xmlDoc.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            xmlDoc.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            xmlDoc.Append(String.Format("<PrefixSuffixDefaultNo>{0}</PrefixSuffixDefaultNo>", Scan.PrefixSuffixDefaultNo))
            xmlDoc.Append(String.Format("<CompactPDFOperationSetting>{0}</CompactPDFOperationSetting>", Scan.CompactPDFOperationSetting))
            xmlDoc.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            xmlDoc.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            xmlDoc.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            xmlDoc.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            xmlDoc.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            xmlDoc.Append("<ScanFileNameSetting>")
            xmlDoc.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            xmlDoc.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' String.Equals here is an exact, case-sensitive comparison, so AnyString is written
            ' only when AddString is exactly "AnyString". The free text is passed through
            ' ToSafeHtml.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                xmlDoc.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            xmlDoc.Append("</ScanFileNameSetting>")
            xmlDoc.Append("<SearchablePdfFileNameCreate>")
            xmlDoc.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            ' The Enable element is always written from Enable. MaxLength and FileNameConfirm
            ' follow only when IsEnable is True, so a disabled setting gives <Enable>…</Enable>
            ' alone.
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                xmlDoc.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                xmlDoc.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            xmlDoc.Append("</SearchablePdfFileNameCreate>")
            xmlDoc.Append(String.Format("<ADFSkewSetting>{0}</ADFSkewSetting>", Scan.ADFSkewSetting))
            xmlDoc.Append("</Scan>")

            Return xmlDoc.ToString
        End Function

        ''' <summary>
        ''' 管理者設定メッセージを生成する。（全項目（一部Abbr形式））（Scan用）
        ''' </summary>
        ''' <param name="Scan"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DataObjectV71.Device.AdminSetting.Permanent.CScan, _
                                                         ByVal oldScan As DataObjectV71.Device.AdminSetting.Permanent.CScan, _
                                                         ByVal MessageNamespace As String) As String

            ' Builds a scan message holding only what differs from oldScan, or an empty string
            ' when nothing relevant changed. All the Nothing assignments below are made on this
            ' copy's own properties, not on Scan's.
            Dim permanentclone As DataObjectV71.Device.AdminSetting.Permanent.CScan = Scan.Copy
            Dim arraySize As Boolean = False

            ' The seed is Ticks Mod Integer.MaxValue, which always fits in Int32 and is never
            ' negative, so Convert.ToInt32 cannot overflow.
            Dim random As New System.Random(Convert.ToInt32(System.DateTime.Now.Ticks Mod Integer.MaxValue))
            ' A marker made of a fixed prefix, a non-negative random number and a semicolon. It
            ' replaces each CRLF in content text before serialization and is turned back into
            ' vbCrLf afterwards; the random part keeps it from matching ordinary text.
            Dim changed1 As String = "#0A0D" & random.Next.ToString & ";"

            ' arraySize does not only mark array sizes. It becomes True whenever something worth
            ' sending is found, and decides between a Scan body and an empty result.
            With permanentclone
                ' These members are always cleared, whether or not they changed, so the
                ' abbreviated message never carries them from this path.
                .CompactPdfQuality = Nothing
                .CompactPDFOperationSetting = Nothing
                .ADFSkewSetting = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing

                ' Each list is compared with oldScan through its own type's Equals. An equal list
                ' is set to Nothing; only a changed content list gets its line breaks masked.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    ' Only non-empty contents that contain a CRLF pair are rewritten. Example: "A"
                    ' & vbCrLf & "B" becomes "A" followed by the marker and then "B".
                    For i As Integer = 0 To .ContentSettingList.Count - 1
                        Dim contentInfo As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CContentSetting = .ContentSettingList(i)
                        If contentInfo.Content IsNot Nothing _
                            AndAlso contentInfo.Content.Length > 0 _
                            AndAlso InStr(contentInfo.Content, vbCrLf) > 0 Then
                            contentInfo.Content = contentInfo.Content.Replace(vbCrLf, changed1)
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

                ' A changed ScanDefault alone is enough to produce output, even when no list
                ' changed.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    arraySize = True
                End If

                ' The searchable-PDF language list is always left out, like the members cleared
                ' above.
                .SearchablePdfLanguageList = Nothing
            End With

            ' The copy is serialized with MessageNamespace. The next line restores every marker,
            ' so the returned XML holds the original CRLFs again.
            Dim tempXml As String = CXmlSerializeUtility.GetSerializedXml(permanentclone, _
                               GetType(DataObjectV71.Device.AdminSetting.Permanent.CScan), _
                                MessageNamespace)
            tempXml = tempXml.Replace(changed1, vbCrLf)

            Dim xmlDoc As New System.Xml.XmlDocument
            ' PreserveWhitespace keeps whitespace nodes from the serialized text instead of
            ' dropping them on load.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(tempXml)
            Dim xmlNsmgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            Dim nodes As System.Xml.XmlNodeList
            Dim parentNode As System.Xml.XmlNode
            Dim newNode As System.Xml.XmlElement
            ' If anything in this block throws, the exception is passed on to the caller.
            Try
                ' The four blocks below each insert an ArraySize before the first child of the
                ' parent of the first matching record. Example: two SubjectInfo elements give
                ' <ArraySize>2</ArraySize> in front of them. Any match also sets arraySize.
                nodes = xmlDoc.SelectNodes("//ContentInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = xmlDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    arraySize = True
                End If

                nodes = xmlDoc.SelectNodes("//SubjectInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = xmlDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    arraySize = True
                End If

                nodes = xmlDoc.SelectNodes("//PrefixInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = xmlDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    arraySize = True
                End If

                nodes = xmlDoc.SelectNodes("//SuffixInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newNode = xmlDoc.CreateElement("ArraySize")
                    newNode.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    arraySize = True
                End If

                ' PrefixSuffixDefaultNo is compared on the original Scan and oldScan. A change
                ' forces output, though the value is not removed or rewritten here.
                If Scan.PrefixSuffixDefaultNo.Equals(oldScan.PrefixSuffixDefaultNo) = False Then
                    arraySize = True
                End If

                ' When nothing changed, for example all lists and ScanDefault equal, no record
                ' nodes and the same default number, the result is an empty string.
                If arraySize Then
                    ' Only the inner XML of the first Scan element is kept, wrapped in a bare
                    ' <Scan> tag, so that element's own attributes, including namespace
                    ' declarations, are dropped. The regex then renames inside tags:
                    ' <ContentSettingList> becomes <ContentInfoList>, while <ScanDefault> is left
                    ' alone.
                    tempXml = "<Scan>" & _
                                xmlDoc.SelectSingleNode("//Scan").InnerXml & _
                                "</Scan>"
                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    tempXml = System.Text.RegularExpressions.Regex.Replace(tempXml, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    tempXml = ""
                End If
            Catch ex As Exception
                ' Throw without an argument rethrows with the original stack trace. Failures here
                ' reach the caller, unlike the other builders, which return an empty string.
                Throw
            Finally
                ' Clearing these locals does not touch tempXml, which already holds the finished
                ' string when Finally runs.
                xmlDoc = Nothing
                nodes = Nothing
                parentNode = Nothing
                newNode = Nothing
                permanentclone = Nothing
            End Try

            ' The result is either the rewritten <Scan>…</Scan> fragment or an empty string.
            Return tempXml
        End Function
#End Region

    End Class
End Namespace
