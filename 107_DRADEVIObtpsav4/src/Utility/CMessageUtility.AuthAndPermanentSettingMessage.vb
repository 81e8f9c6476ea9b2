' Builds the XML message fragments sent for a device's user authentication settings and for
' several permanent administration settings: reference licences, contact details, scan, weekly
' timer, TSI routing and working days. The authentication and abbreviated-scan paths take a Copy()
' of the input and set unwanted or default-valued members to Nothing. They then serialize it
' through CXmlSerializeUtility.GetSerializedXml and patch the result as text or as a DOM,
' inserting ArraySize elements ahead of list records, dropping empty elements and rewriting tag
' names. The other methods write their elements directly with a StringBuilder in a fixed order,
' and each list there is also led by an ArraySize element holding its item count.
' GetAuthSettingMessage and GetReferLicenceSettingMessage return an empty string on failure, the
' abbreviated scan rethrows, and the other builders have no handler.
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV322


Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' 認証設定XMLメッセージの生成、変換
        ''' </summary>
        ''' <param name="AuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As Device.UserAuth.CAuthSetting, ByVal MessageNamespace As String) As String
            Dim result As String
            Dim sw As New System.IO.StringWriter
            Dim copiedSetting As Device.UserAuth.CAuthSetting
            ' All the pruning below is applied to the object returned by Copy(), not to the
            ' AuthSetting argument itself, and Copy() runs outside the Try.
            copiedSetting = AuthSetting.Copy()
            Try
                ' String.Empty.Equals is True only for an actual empty string, so "" becomes
                ' Nothing while a LogOutSetting that is already Nothing stays Nothing.
                If String.Empty.Equals(copiedSetting.CommonMode.LogOutSetting) Then
                    copiedSetting.CommonMode.LogOutSetting = Nothing
                End If
                ' With authentication type "None", a missing or zero-length AssignedAuthUser is
                ' filled with "0", so in this case the member carries a value when serialized.
                If copiedSetting.AuthMode.AuthType = "None" Then
                    If copiedSetting.AuthMode.AssignedAuthUser Is Nothing OrElse
                        copiedSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                        copiedSetting.AuthMode.AssignedAuthUser = "0"
                    End If
                End If
                'サーバ設定から検索との重複情報を削除
                With copiedSetting.AuthMode.ServerSetting
                    ' VB's = treats Nothing as equal to "", so the ticket block is dropped both
                    ' when ReusableTime is empty and when it is Nothing; this check reads
                    ' .ActiveDirectoryTicket, which therefore must not be Nothing here.
                    If .ActiveDirectoryTicket.ReusableTime = "" Then
                        .ActiveDirectoryTicket = Nothing
                    End If
                    ' These five members are cleared unconditionally, whatever the caller set, so
                    ' they do not reach the serializer.
                    .ActiveDirectoryDomain = Nothing
                    .NtlmDomain = Nothing
                    .NdsTree = Nothing
                    .NdsContext = Nothing
                    .ServerType = Nothing
                End With

                ' Runs before serialization so that the per-server pruning and the DefaultServer
                ' clearing are reflected in the XML.
                normalizeEmptyAuthServer(copiedSetting.AuthMode.ServerSetting)

                'SerializeしField名のタグを生成
                Dim body As String = CXmlSerializeUtility.GetSerializedXml(copiedSetting, GetType(Device.UserAuth.CAuthSetting), MessageNamespace)
                'ArraySizeタグ生成
                body = appendArraySizeTag(body, "ActiveDirectoryDomainInfo")
                body = appendArraySizeTag(body, "AuthenticationServerInfo")
                'PublicUserSettingを除外
                body = delTag(body, "PublicUserSetting")
                '要素が既定値(Boolean=false, 文字列="", Array未構築)のとき、メッセージには要素そのものを含めない
                body = body.Replace("<AuthenticationServerInfoList />", "")
                body = body.Replace("<ActiveDirectoryDomain />", "")
                body = body.Replace("<AuthenticationWithPassword />", "")
                'フォームエディタの値チェック属性(valueparam="true;データ名;コントロール")として使用するデータ名の置き換え
                body = body.Replace("EnablePrint", "Print")
                body = body.Replace("EnableScan", "Scan")
                body = body.Replace("EnablePrintSend", "PrintSend")
                body = body.Replace("EnableCopy", "Copy")
                body = body.Replace("EnableFaxSend", "Fax")
                body = body.Replace("EnableBox", "Box")
                body = body.Replace("EnableScanToUsb", "ScanToUsb")
                body = body.Replace("EnableAddressManualInput", "AddressManualInput")

                result = body
            Catch ex As Exception
                result = ""
            Finally
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            End Try
            Return result
        End Function

        ''' <summary>
        ''' 認証Settings中のServerを正規化する
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub normalizeEmptyAuthServer(serverSetting As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting)
            ' A missing server setting is left as it is, and no error is raised.
            If serverSetting Is Nothing Then
                Return
            End If
            'Server
            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If
            ' DefaultServer values "" and "0" are both treated as no default and set to Nothing;
            ' Nothing itself fails both Equals checks and stays Nothing.
            If String.Empty.Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            Else
                If "0".Equals(serverSetting.DefaultServer) Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If
            ' Without a server list, only the scalar normalisation above applies.
            If serverSetting.AuthenticationServerInfoList Is Nothing Then
                Return
            End If
            ' The list is rebuilt: the loop iterates the Copy() while the original collection is
            ' cleared and refilled, so the collection being enumerated is not the one modified.
            ' Both branches add each item back exactly once and in the same order, so the list
            ' keeps its length.
            Dim copiedAuthenticationServerInfoList As Device.UserAuth.Parameter.CAuthenticationServerInfoList
            copiedAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
            serverSetting.AuthenticationServerInfoList.Clear()
            Dim tmpSetting As Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim tmpAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo
            For Each tmpAuthenticationServerInfo In copiedAuthenticationServerInfoList
                ' Registered entry: all four protocol-specific blocks are cleared, and only the
                ' one matching WhatIsMyServerType is restored from tmpSetting. For an Ldap server,
                ' for example, LdapServerInfo survives while ActiveDirectoryInfo, NdsInfo and
                ' NtlmInfo stay Nothing.
                If tmpAuthenticationServerInfo.IsEntryInfo Then
                    ' tmpSetting must be taken before the four blocks are cleared, because the
                    ' Select Case reads them back from it.
                    tmpSetting = tmpAuthenticationServerInfo.Copy()
                    tmpAuthenticationServerInfo.ActiveDirectoryInfo = Nothing
                    tmpAuthenticationServerInfo.LdapServerInfo = Nothing
                    tmpAuthenticationServerInfo.NdsInfo = Nothing
                    tmpAuthenticationServerInfo.NtlmInfo = Nothing
                    Select Case tmpAuthenticationServerInfo.WhatIsMyServerType()
                        Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            tmpAuthenticationServerInfo.ActiveDirectoryInfo = tmpSetting.ActiveDirectoryInfo
                        Case Device.Common.CEnumDefine.AuthServerType.Ldap
                            tmpAuthenticationServerInfo.LdapServerInfo = tmpSetting.LdapServerInfo
                            With tmpAuthenticationServerInfo.LdapServerInfo
                                ' Blank or whitespace-only values become Nothing, so the serializer
                                ' leaves the element out.
                                If String.IsNullOrWhiteSpace(tmpAuthenticationServerInfo.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(tmpAuthenticationServerInfo.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(tmpAuthenticationServerInfo.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        ' Both NDS variants keep NdsInfo; in the same way, Ntlm and Ntlmv2 both
                        ' keep NtlmInfo below.
                        Case Device.Common.CEnumDefine.AuthServerType.Nds, _
                             Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            tmpAuthenticationServerInfo.NdsInfo = tmpSetting.NdsInfo
                        Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                            tmpAuthenticationServerInfo.NtlmInfo = tmpSetting.NtlmInfo
                        Case Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            tmpAuthenticationServerInfo.NtlmInfo = tmpSetting.NtlmInfo
                        ' Any other server type keeps none of the four blocks.
                        Case Else
                            'Nop
                    End Select
                    serverSetting.AuthenticationServerInfoList.Add(tmpAuthenticationServerInfo)
                Else
                    ' Unregistered slot: Entry is forced to "false" and the descriptive members
                    ' are cleared; Index is not cleared, and the default-server check reads it
                    ' from the copy taken before clearing.
                    tmpSetting = tmpAuthenticationServerInfo.Copy()
                    tmpAuthenticationServerInfo.Entry = "false"
                    tmpAuthenticationServerInfo.ActiveDirectoryInfo = Nothing
                    tmpAuthenticationServerInfo.LdapServerInfo = Nothing
                    tmpAuthenticationServerInfo.NdsInfo = Nothing
                    tmpAuthenticationServerInfo.NtlmInfo = Nothing
                    tmpAuthenticationServerInfo.ServerName = Nothing
                    tmpAuthenticationServerInfo.ServerType = Nothing
                    tmpAuthenticationServerInfo.EditFlag = Nothing
                    serverSetting.AuthenticationServerInfoList.Add(tmpAuthenticationServerInfo)
                    ' A default pointing at an unregistered slot is dropped; for example,
                    ' DefaultServer "2" with slot 2 not registered becomes Nothing.
                    If tmpSetting.Index = serverSetting.DefaultServer Then
                        serverSetting.DefaultServer = Nothing
                    End If
                End If
            Next
            ' Since every item is re-added, the count is zero only when the incoming list was
            ' already empty, and then no default server is kept.
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                serverSetting.DefaultServer = Nothing
            End If
        End Sub

        ''' <summary>
        ''' 指定されたレコード名を持つ要素を探し、その親要素にArraySize要素を追加する
        ''' </summary>
        ''' <param name="sourceXml"></param>
        ''' <param name="recordName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim result As String

            Dim xmlDoc As New XmlDocument
            ' LoadXml sits outside the Try, so malformed or empty input throws to the caller
            ' instead of returning "".
            xmlDoc.LoadXml(sourceXml)
            Dim targetNodeList As XmlNodeList
            Dim parentNode As XmlNode
            Dim newTag As XmlElement
            Try
                ' The XPath matches recordName elements at any depth; all matches are counted, but
                ' ArraySize goes only into the parent of the first match. Example: three
                ' AuthenticationServerInfo elements give <ArraySize>3</ArraySize> as the first
                ' child of their list element.
                targetNodeList = xmlDoc.SelectNodes("//" & recordName)
                If targetNodeList.Count > 0 Then
                    parentNode = targetNodeList(0).ParentNode
                    newTag = xmlDoc.CreateElement("ArraySize")
                    newTag.InnerText = targetNodeList.Count.ToString
                    ' Inserting before FirstChild puts ArraySize ahead of the records in the
                    ' parent.
                    parentNode.InsertBefore(newTag, parentNode.FirstChild)
                End If
                ' With no match, the document comes back unchanged apart from being re-serialized
                ' through InnerXml.
                result = xmlDoc.InnerXml
            Catch ex As Exception
                result = ""
            End Try
            Return result

        End Function


        ''' <summary>
        ''' Hand-builds the ReferLicence message: an ArraySize equal to the group count, then one
        ''' ReferLicenceGroup per group in collection order. Only ReferGroupName goes through
        ''' ToSafeHtml; ReferGroupNo and ReferPossibleLevel are written as formatted.
        ''' </summary>
        Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim result As String

            Dim tmpSetting As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CReferLicenceSetting
            tmpSetting = ReferLicenceSetting.Copy()

            Dim ReferLicenceGroupFormat As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            Dim ArraySizeFormat As String = "<ArraySize>{0}</ArraySize>"
                Try
                    Dim sbReferLicence = New StringBuilder
                    sbReferLicence.Append("<ReferLicence>")
                    sbReferLicence.Append("<ReferLicenceGroupList>")
                    ' For two groups, the output is
                    ' <ReferLicence><ReferLicenceGroupList><ArraySize>2</ArraySize> followed by
                    ' two ReferLicenceGroup elements and the closing tags.
                    sbReferLicence.Append(String.Format(ArraySizeFormat, ReferLicenceSetting.ReferLicenceGroupList.Count))
                    For Each tmpGroup As Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                        Dim strGroup = String.Format(ReferLicenceGroupFormat, tmpGroup.ReferGroupNo, ToSafeHtml(tmpGroup.ReferGroupName), tmpGroup.ReferPossibleLevel)
                        sbReferLicence.Append(strGroup)
                    Next
                    sbReferLicence.Append("</ReferLicenceGroupList>")
                    sbReferLicence.Append("</ReferLicence>")
                    result = sbReferLicence.ToString
                Catch ex As Exception
                    result = ""
                Finally

                End Try
            Return result
        End Function

        ''' <summary>
        ''' Writes a fixed System fragment, GeneralContact then UserContact, with every child
        ''' element present in the order shown. Text fields pass through ToSafeHtml, while
        ''' PhoneNumber and InternalNumber are inserted as formatted, so a Nothing there becomes
        ''' empty element text. There is no handler, so a missing GeneralContact or UserContanct
        ''' object raises to the caller.
        ''' </summary>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal MessageNamespace As String) As String
            Dim sb As StringBuilder = New StringBuilder

            'XML開始タグ
            sb.Append("<System>")

            'GeneralContact
            sb.Append("<GeneralContact>")
            sb.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            sb.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            sb.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            sb.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            sb.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            sb.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", DeviceGeneralInfo.GeneralContact.PhoneNumber))
            sb.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            sb.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            sb.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            sb.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            sb.Append("</GeneralContact>")

            'UserContact
            sb.Append("<UserContact>")
            sb.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            sb.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            sb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
            sb.Append("</UserContact>")

            'XML終了タグ
            sb.Append("</System>")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Full scan fragment with no pruning: PanelLockTimeOut nested in
        ''' Function/RealTwainDefault, the compression and quality values, and ScanToUsb Enable, all
        ''' written as formatted. ScanFunction, RealTwainDefault and ScanToUsb must be non-Nothing,
        ''' or a NullReferenceException reaches the caller.
        ''' </summary>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
            Dim sb As StringBuilder = New StringBuilder

            'XML開始タグ
            sb.Append("<Scan>")
            sb.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            sb.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            sb.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            sb.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            sb.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            'XML終了タグ
            sb.Append("</Scan>")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' 省略化：初期値と異なるコンポーネントのみメッセージを生成する
        ''' </summary>
        ''' <param name="Scan"></param>
        ''' <param name="oldScan"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CScan,
                                                                  ByVal oldScan As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CScan,
                                                                  ByVal MessageNamespace As String) As String
            Dim tmpSetting As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CScan
            tmpSetting = Scan.Copy()
            Dim hasValue As Boolean = False

            ' The scalar members are cleared every time, so this message carries at most the four
            ' lists and ScanDefault.
            With tmpSetting
                .CompactPdfQuality = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing

                ' Each list is dropped when its Equals against oldScan returns True, so only lists
                ' reported as changed remain for serialization.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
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

                ' A changed ScanDefault alone is enough to produce a message; changed lists count
                ' only when their serialized form contains records.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    hasValue = True
                End If
            End With

            Dim returnXmlString As String
            ' Serialized with the same helper as the authentication message, then reloaded as a
            ' DOM so that ArraySize elements can be inserted.
            returnXmlString = CXmlSerializeUtility.GetSerializedXml(tmpSetting, GetType(Device.AdminSetting.Permanent.CScan), MessageNamespace)

            Dim resultXml As XmlDocument = New XmlDocument()
            resultXml.LoadXml(returnXmlString)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(resultXml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodes As XmlNodeList
            Dim parentNode As XmlNode
            Dim newTag As XmlElement
            Try
                ' Same ArraySize insertion as appendArraySizeTag, repeated for the four record
                ' names. A list that changed but is empty has no records, gets no ArraySize and
                ' does not set hasValue. Example: a changed ContentSettingList holding two
                ' ContentInfo records gets <ArraySize>2</ArraySize> first, and hasValue becomes
                ' True.
                nodes = resultXml.SelectNodes("//ContentInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newTag = resultXml.CreateElement("ArraySize")
                    newTag.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newTag, parentNode.FirstChild)
                    hasValue = True
                End If

                nodes = resultXml.SelectNodes("//SubjectInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newTag = resultXml.CreateElement("ArraySize")
                    newTag.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newTag, parentNode.FirstChild)
                    hasValue = True
                End If

                nodes = resultXml.SelectNodes("//PrefixInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newTag = resultXml.CreateElement("ArraySize")
                    newTag.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newTag, parentNode.FirstChild)
                    hasValue = True
                End If

                nodes = resultXml.SelectNodes("//SuffixInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    newTag = resultXml.CreateElement("ArraySize")
                    newTag.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(newTag, parentNode.FirstChild)
                    hasValue = True
                End If

                ' When neither ScanDefault nor any list record made it through, an empty string is
                ' returned instead of an empty Scan element.
                If hasValue Then
                    ' The bare <Scan> wrapper keeps only the content of the serialized root and
                    ' drops its attributes. Replace then renames "Setting" to "Info" inside the tags,
                    ' for example ContentSettingList becomes ContentInfoList. The renaming
                    ' has to come after the XPath lookups above.
                    returnXmlString = "<Scan>" & resultXml.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                    returnXmlString = System.Text.RegularExpressions.Regex.Replace(returnXmlString, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    returnXmlString = ""
                End If

            Catch ex As Exception
                ' Unlike GetAuthSettingMessage, failures here are rethrown rather than turned into
                ' "".
                Throw
            Finally
                resultXml = Nothing
                nodes = Nothing
                nsmgr = Nothing
                parentNode = Nothing
                newTag = Nothing
                tmpSetting = Nothing
            End Try

            Return returnXmlString
        End Function

        ''' <summary>
        ''' Hand-builds the WeeklyTimer fragment in this order: top-level Enable, the schedule list,
        ''' LunchTime, then OverTime. Each Enable is lowercased with ToLower, so "True" is sent as
        ''' "true"; an Enable that is Nothing throws a NullReferenceException, which is not caught
        ''' here.
        ''' </summary>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String
            Dim tmpWeeklyTimerSetting As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim sb As StringBuilder = New StringBuilder

            'XML開始タグ
            sb.Append("<WeeklyTimer>")
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))

            'WeeklyTimerSettingList
            sb.Append("<WeeklyTimerSettingList>")
            ' ArraySize is the list count, and the items follow in index order; for example, seven
            ' entries give <ArraySize>7</ArraySize> and seven WeeklyTimerSetting elements. Week,
            ' Hour and Minute are written as formatted.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", WeeklyTimer.WeeklyTimerSettingList.Count))
            For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                tmpWeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(i)
                sb.Append("<WeeklyTimerSetting>")
                sb.Append(String.Format("<Enable>{0}</Enable>", tmpWeeklyTimerSetting.Enable.ToLower))
                sb.Append(String.Format("<Week>{0}</Week>", tmpWeeklyTimerSetting.Week))
                sb.Append("<OnTime>")
                sb.Append(String.Format("<Hour>{0}</Hour>", tmpWeeklyTimerSetting.OnTime.Hour))
                sb.Append(String.Format("<Minute>{0}</Minute>", tmpWeeklyTimerSetting.OnTime.Minute))
                sb.Append("</OnTime>")
                sb.Append("<OffTime>")
                sb.Append(String.Format("<Hour>{0}</Hour>", tmpWeeklyTimerSetting.OffTime.Hour))
                sb.Append(String.Format("<Minute>{0}</Minute>", tmpWeeklyTimerSetting.OffTime.Minute))
                sb.Append("</OffTime>")
                sb.Append("</WeeklyTimerSetting>")
            Next
            sb.Append("</WeeklyTimerSettingList>")

            'LunchTime
            sb.Append("<LunchTime>")
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower))
            sb.Append("<OnTime>")
            sb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            sb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            sb.Append("</OnTime>")
            sb.Append("<OffTime>")
            sb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            sb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            sb.Append("</OffTime>")
            sb.Append("</LunchTime>")

            'OverTime
            sb.Append("<OverTime>")
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
            ' The password is escaped with ToSafeHtml before it is written as element text.
            sb.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(If(WeeklyTimer.OverTime.Password, ""))))
            sb.Append("</OverTime>")

            'XML終了タグ
            sb.Append("</WeeklyTimer>")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' ArraySize equals TsiList.Count, and each item is rendered by GetTsiSettingMessage in
        ''' collection order; Enable is lowercased and NotExistSpecifiedBox is written as formatted.
        ''' </summary>
        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim sb As StringBuilder = New StringBuilder

            'XML開始タグ
            sb.Append("<TsiConfiguration>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
            sb.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
            sb.Append("<TsiList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
            For Each tmpTsiSetting As Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
                sb.Append(GetTsiSettingMessage(tmpTsiSetting, MessageNamespace))
            Next
            sb.Append("</TsiList>")
            sb.Append("</TsiConfiguration>")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Writes one Tsi element with Index and Destination always present and TsiInfo unless
        ''' IsDestinationNone holds. It then adds at most one of AbbrNo, GroupAbbrNo or BoxNo,
        ''' chosen by the first of the three destination checks that holds, in that order. For
        ''' example, when IsDestinationNone is False and IsDestinationBox is the first check to
        ''' hold, the output is Index, Destination, TsiInfo, then BoxNo.
        ''' </summary>
        Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            Dim sb As StringBuilder = New StringBuilder

            'XML開始タグ
            sb.Append("<Tsi>")
            sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
            If Not TsiSetting.IsDestinationNone Then
                sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If
            If TsiSetting.IsDestinationAbbr Then
                sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If
            'XML終了タグ
            sb.Append("</Tsi>")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' ArraySize equals the collection count, then one WorkingDay follows per item, with Day as
        ''' formatted and Enable lowercased. An empty collection yields just
        ''' &lt;WorkingDaySettingList&gt;&lt;ArraySize&gt;0&lt;/ArraySize&gt;&lt;/WorkingDaySettingList&gt;.
        ''' </summary>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
            Dim sb As StringBuilder = New StringBuilder

            'XML開始タグ
            sb.Append("<WorkingDaySettingList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))
            For Each workingDaySetting As Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection
                sb.Append("<WorkingDay>")
                sb.Append(String.Format("<Day>{0}</Day>", workingDaySetting.Day))
                sb.Append(String.Format("<Enable>{0}</Enable>", workingDaySetting.Enable.ToLower))
                sb.Append("</WorkingDay>")
            Next
            'XML終了タグ
            sb.Append("</WorkingDaySettingList>")

            Return sb.ToString
        End Function
    End Class
End Namespace
