' Turns device setting objects (authentication, licence reference groups, device contact info,
' scan, weekly timer, TSI and working days) into XML message fragments. The authentication and
' abbreviated-scan messages edit a copy of the object, serialize it with CXmlSerializeUtility and
' then rewrite the resulting text. The other messages are assembled element by element in a
' StringBuilder. Repeated records are preceded by an ArraySize element holding their count, either
' written up front or inserted afterwards into the parsed document. For authentication the steps
' run in a fixed order: clear unused fields, normalize the server list, serialize, add ArraySize
' tags, then strip and rename tags. The authentication and licence messages return an empty string
' on failure, the abbreviated scan message rethrows, and the remaining builders have no handler.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV4
Imports System.IO
Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataConvert.V4.Utilities


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.PanelSetting
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.PanelSetting
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility

Partial Public Class CMessageUtility
    ''-----------------------------------------------------------------------------------------------------
    ' XML変換(CAuthSetting)
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As CAuthSetting, ByVal MessageNamespace As String) As String
        Dim xmlstr As String
        Dim oAuthSetting As CAuthSetting
        Dim writer As StringWriter = New StringWriter()
        ' All edits below are made on the object returned by Copy, not on the AuthSetting argument
        ' itself.
        oAuthSetting = AuthSetting.Copy()
        Try
            'VIAVI 35769 XLXS [Authentication Setting] Exported value and actual setting values are inconsistent
            If "".Equals(oAuthSetting.CommonMode.LogOutSetting) Then
                oAuthSetting.CommonMode.LogOutSetting = Nothing
            End If
            ' The match on "None" is an exact, case-sensitive string comparison. In that mode an
            ' absent user becomes "0": Nothing or "" turns into "0", while "3" stays "3".
            If oAuthSetting.AuthMode.AuthType = "None" Then
                If oAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse _
                        oAuthSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                    oAuthSetting.AuthMode.AssignedAuthUser = "0"
                End If
            End If
            'VIAVI 35752 Setting values that is out of use should be set to null 
            With oAuthSetting.AuthMode.ServerSetting
                ' In VB a Nothing string compares equal to "", so a Nothing ReusableTime also
                ' drops the whole ticket. A Nothing ServerSetting or ActiveDirectoryTicket raises
                ' here, and the Catch turns that into an empty result.
                If .ActiveDirectoryTicket.ReusableTime = "" Then
                    .ActiveDirectoryTicket = Nothing
                End If
                ' These five fields are cleared on every call, whatever they held.
                .ActiveDirectoryDomain = Nothing
                .NtlmDomain = Nothing
                .NdsTree = Nothing
                .NdsContext = Nothing
                .ServerType = Nothing
            End With
            ' This must run before serialization, because it rewrites the server list that becomes
            ' the AuthenticationServerInfo elements.
            Call normalizeEmptyAuthServer(oAuthSetting.AuthMode.ServerSetting)
            xmlstr = CXmlSerializeUtility.GetSerializedXml(oAuthSetting, GetType(CAuthSetting), MessageNamespace)
            ' 2011/02/21 Add Start
            xmlstr = appendArraySizeTag(xmlstr, "ActiveDirectoryDomainInfo")
            xmlstr = appendArraySizeTag(xmlstr, "AuthenticationServerInfo")
            ' 2011/02/21 Add End
            '2013/11/08 VIAVI No.42359 Delete Start
            xmlstr = delTag(xmlstr, "PublicUserSetting")
            ' These literal matches rely on the "<Name />" form, with a space before the slash,
            ' that XmlDocument.InnerXml writes for empty elements.
            xmlstr = xmlstr.Replace("<AuthenticationServerInfoList />", "")
            xmlstr = xmlstr.Replace("<ActiveDirectoryDomain />", "")
            xmlstr = xmlstr.Replace("<AuthenticationWithPassword />", "")
            'VIAVI 41493 | 2013/10/9 | When sending parameters from server to device, masking processing per a function is not done appropriately.
            xmlstr = xmlstr.Replace("EnablePrint", "Print")
            xmlstr = xmlstr.Replace("EnableScan", "Scan")
            xmlstr = xmlstr.Replace("EnablePrintSend", "PrintSend")
            xmlstr = xmlstr.Replace("EnableCopy", "Copy")
            xmlstr = xmlstr.Replace("EnableFaxSend", "Fax")
            xmlstr = xmlstr.Replace("EnableBox", "Box")
            xmlstr = xmlstr.Replace("EnableScanToUsb", "ScanToUsb")
            xmlstr = xmlstr.Replace("EnableAddressManualInput", "AddressManualInput")
            'End VIAVI
            '2013/11/08 VIAVI No.42359 Delete End
            Return xmlstr
        Catch ex As Exception
            ' Callers must treat an empty string as failure, since any exception in the steps
            ' above ends here.
            Return ""
        Finally
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' 認証サーバー情報の正規化を行う<br/>
    ''' 具体的にはサーバーインデックス上に存在しないものをNULL化した状態に<br/>
    ''' また将来NULLで上書きできない項目をNULL化する
    ''' </summary>
    ''' <param name="serverSetting"></param>
    Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As CServerSetting)
        ' With no server setting there is nothing to normalize.
        If serverSetting Is Nothing Then Exit Sub
        '2013/11/08 VIAVI No.42359 Delete Start
        If String.Empty.Equals(serverSetting.ServerType) Then
            serverSetting.ServerType = Nothing
        End If
        ' Both "" and "0" count as no default server. For example, "0" becomes Nothing while "2"
        ' is kept for the index check in the loop.
        If String.Empty.Equals(serverSetting.DefaultServer) Then
            serverSetting.DefaultServer = Nothing
        Else
            If "0".Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            End If
        End If
        ' The scalar fixes above still apply when there is no list.
        If serverSetting.AuthenticationServerInfoList Is Nothing Then Exit Sub
        Dim oOrgInfo As CAuthenticationServerInfo
        ' The live list is cleared and refilled from this snapshot in the original order. Each
        ' iteration adds exactly one entry, so the list keeps its length.
        Dim oOrgServerInfo As CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()

        serverSetting.AuthenticationServerInfoList.Clear()
        Dim aOrgInfo As CAuthenticationServerInfo
        For Each aOrgInfo In oOrgServerInfo
            ' A registered entry keeps only the info block that matches WhatIsMyServerType.
            ' oOrgInfo holds the values from before the four blocks are cleared. For example, an
            ' Ldap entry that also carried ActiveDirectoryInfo leaves with only LdapServerInfo. A
            ' type that matches no Case leaves all four blocks Nothing.
            If aOrgInfo.IsEntryInfo Then
                oOrgInfo = aOrgInfo.Copy()
                aOrgInfo.ActiveDirectoryInfo = Nothing
                aOrgInfo.LdapServerInfo = Nothing
                aOrgInfo.NdsInfo = Nothing
                aOrgInfo.NtlmInfo = Nothing
                Select Case aOrgInfo.WhatIsMyServerType
                    Case CEnumDefine.AuthServerType.ActiveDirectory
                        aOrgInfo.ActiveDirectoryInfo = oOrgInfo.ActiveDirectoryInfo
                    Case CEnumDefine.AuthServerType.Ldap
                        aOrgInfo.LdapServerInfo = oOrgInfo.LdapServerInfo
                        ' LdapServerInfo must not be Nothing here. The exception is not caught in
                        ' this method and makes GetAuthSettingMessage return an empty string.
                        ' Whitespace-only values such as "  " become Nothing.
                        With aOrgInfo.LdapServerInfo
                            If String.IsNullOrWhiteSpace(aOrgInfo.LdapServerInfo.TimeOut) Then
                                .TimeOut = Nothing
                            End If
                            If String.IsNullOrWhiteSpace(aOrgInfo.LdapServerInfo.SslPortNo) Then
                                .SslPortNo = Nothing
                            End If
                            If String.IsNullOrWhiteSpace(aOrgInfo.LdapServerInfo.PortNo) Then
                                .PortNo = Nothing
                            End If
                        End With
                    Case CEnumDefine.AuthServerType.Nds
                        aOrgInfo.NdsInfo = oOrgInfo.NdsInfo
                    ' Ntlm and Ntlmv2 both keep the same NtlmInfo block.
                    Case CEnumDefine.AuthServerType.Ntlm, CEnumDefine.AuthServerType.Ntlmv2
                        aOrgInfo.NtlmInfo = oOrgInfo.NtlmInfo
                End Select
                serverSetting.AuthenticationServerInfoList.Add(aOrgInfo)
            Else
                ' An unregistered entry is reduced to a placeholder: Entry is forced to "false"
                ' and its type and identity fields are cleared. Index is the one field left
                ' untouched.
                oOrgInfo = aOrgInfo.Copy()
                aOrgInfo.Entry = "false"
                aOrgInfo.ActiveDirectoryInfo = Nothing
                aOrgInfo.LdapServerInfo = Nothing
                aOrgInfo.NdsInfo = Nothing
                aOrgInfo.NtlmInfo = Nothing
                aOrgInfo.ServerName = Nothing
                aOrgInfo.ServerType = Nothing
                aOrgInfo.EditFlag = Nothing
                'デフォルト認証側のサーバーだった場合はデフォルト指定を解除する
                'また登録されていないのでindex情報も指定できない.
                serverSetting.AuthenticationServerInfoList.Add(aOrgInfo)
                ' The comparison uses the Index saved before clearing. For example, with
                ' DefaultServer "2" and an unregistered entry whose Index is "2", the default is
                ' removed.
                If oOrgInfo.Index = serverSetting.DefaultServer Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If
        Next
        ' This can only be true when the list was empty on entry, since every iteration adds one
        ' entry.
        If serverSetting.AuthenticationServerInfoList.Count = 0 Then
            serverSetting.DefaultServer = Nothing
        End If
        'End VIAVI
    End Sub
    ''' <summary>
    ''' Counts every element named recordName anywhere in the document ("//" path). It then inserts
    ''' &lt;ArraySize&gt;count&lt;/ArraySize&gt; as the first child of the first match's parent. For
    ''' example, three AuthenticationServerInfo elements give &lt;ArraySize&gt;3&lt;/ArraySize&gt;
    ''' at the head of their list. With no match, the document is returned reserialized but
    ''' otherwise unchanged.
    ''' </summary>
    Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
        Dim oXmlDoc As New XmlDocument
        ' LoadXml sits outside the Try, so malformed input raises to the caller instead of
        ' producing "".
        oXmlDoc.LoadXml(sourceXml)
        Try
            Dim oNodeList As XmlNodeList = oXmlDoc.SelectNodes("//" & recordName)
            If oNodeList.Count > 0 Then
                Dim aParentNode As XmlNode = oNodeList(0).ParentNode
                ' The element is created with a plain name and no namespace URI.
                Dim aArraySizeElement As XmlElement = oXmlDoc.CreateElement("ArraySize")
                aArraySizeElement.InnerText = oNodeList.Count.ToString
                aParentNode.InsertBefore(aArraySizeElement, aParentNode.FirstChild)
            End If
            Return oXmlDoc.InnerXml
        Catch ex As Exception
            Return ""
        End Try
    End Function
    'V4ライセンス参照設定 XML生成
    Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As MFP.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
        Dim ReferLicenceSettingCopy As MFP.Device.AdminSetting.Permanent.CReferLicenceSetting
        ReferLicenceSettingCopy = ReferLicenceSetting.Copy

        ''---ファイル名、テンプレートの設定
        Dim ReferLicenceGroupTemplate As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
        Dim ReferLicenceGroupArrySizeTemplate As String = "<ArraySize>{0}</ArraySize>"

        Dim Xml As StringBuilder
        Dim strReferLicence As String
        Try
            Xml = New StringBuilder()
            Xml.Append("<ReferLicence>")
            Xml.Append("<ReferLicenceGroupList>")
            ' The count is written before the groups. For example, two groups give
            ' <ReferLicenceGroupList><ArraySize>2</ArraySize> followed by two ReferLicenceGroup
            ' elements.
            Xml.Append(String.Format(ReferLicenceGroupArrySizeTemplate, ReferLicenceSetting.ReferLicenceGroupList.Count))
            For Each ReferLicenceGroup As MFP.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                strReferLicence = String.Format(ReferLicenceGroupTemplate, _
                                    ReferLicenceGroup.ReferGroupNo, _
                                    ToSafeHtml(ReferLicenceGroup.ReferGroupName), _
                                    ReferLicenceGroup.ReferPossibleLevel)
                Xml.Append(strReferLicence)
            Next

            Xml.Append("</ReferLicenceGroupList>")
            Xml.Append("</ReferLicence>")

            Return Xml.ToString
        Catch ex As Exception
            ' Any failure while building, such as a Nothing group list, yields an empty string.
            Return ""
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Writes a fixed element order with no error handling, so a Nothing GeneralContact or
    ''' UserContanct raises to the caller. String.Format renders a Nothing argument as empty text,
    ''' for example &lt;PhoneNumber&gt;&lt;/PhoneNumber&gt;.
    ''' </summary>
    Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As MFP.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal MessageNamespace As String) As String
        Dim builder As StringBuilder = New StringBuilder
        builder.Append("<System>")
        builder.Append("<GeneralContact>")
        builder.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
        builder.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
        builder.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
        builder.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
        builder.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
        builder.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", DeviceGeneralInfo.GeneralContact.PhoneNumber))
        builder.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
        builder.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
        builder.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
        builder.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
        builder.Append("</GeneralContact>")
        builder.Append("<UserContact>")
        builder.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
        builder.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
        builder.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
        builder.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
        builder.Append("</UserContact>")
        builder.Append("</System>")
        Return builder.ToString()
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' ［通知登録情報］XML生成<スキャン設定>
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As CScan, ByVal MessageNamespace As String) As String

        Dim builder As StringBuilder = New StringBuilder
        builder.Append("<Scan>")
        ' The panel lock timeout is nested three levels deep, under Function and RealTwainDefault.
        ' A Nothing ScanFunction, RealTwainDefault or ScanToUsb raises, because nothing here
        ' catches.
        builder.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
        builder.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
        builder.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
        builder.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
        builder.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
        builder.Append("</Scan>")
        Return builder.ToString()
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' ［通知登録情報］XML生成<スキャン設定の省略版>
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As MFP.Device.AdminSetting.Permanent.CScan, _
                                                              ByVal oldScan As MFP.Device.AdminSetting.Permanent.CScan, _
                                                              ByVal MessageNamespace As String) As String

        Dim ScanCopy As MFP.Device.AdminSetting.Permanent.CScan
        ' Produces only the parts that differ from oldScan, or "" when nothing relevant differs.
        ' Fields are removed on the copy so that the serializer omits them.
        ScanCopy = Scan.Copy
        ' canがフルセット送られてきているか
        Dim isFullCopy As Boolean = False
        With ScanCopy
            .CompactPdfQuality = Nothing
            .CompressJpeg = Nothing
            .CompressMono = Nothing
            .PrintInSending = Nothing
            .ScanFunction = Nothing
            .ScanToUsb = Nothing
            ' A list for which Equals against the old value returns True is set to Nothing. What
            ' counts as equal is decided by the collection's own Equals.
            If .ContentSettingList.Equals(oldScan.ContentSettingList) = True Then
                .ContentSettingList = Nothing
            End If
            If .PrefixSettingList.Equals(oldScan.PrefixSettingList) = True Then
                .PrefixSettingList = Nothing
            End If
            If .SubjectSettingList.Equals(oldScan.SubjectSettingList) = True Then
                .SubjectSettingList = Nothing
            End If
            If .SuffixSettingList.Equals(oldScan.SuffixSettingList) = True Then
                .SuffixSettingList = Nothing
            End If
            ' A changed ScanDefault alone is enough to make this method return XML.
            If .ScanDefault.Equals(oldScan.ScanDefault) = True Then
                .ScanDefault = Nothing
            Else
                isFullCopy = True
            End If
        End With

        ' The serialization and parsing sit outside the Try, so their exceptions reach the caller
        ' directly.
        Dim xmlstr As String = CXmlSerializeUtility.GetSerializedXml(ScanCopy, GetType(MFP.Device.AdminSetting.Permanent.CScan), MessageNamespace)
        ' 2011/02/21 Add Start
        Dim oXmlDoc As XmlDocument = New XmlDocument
        oXmlDoc.LoadXml(xmlstr)
        Dim oXmlnsManager As XmlNamespaceManager = New XmlNamespaceManager(oXmlDoc.NameTable)
        oXmlnsManager.AddNamespace("m", MessageNamespace)

        Dim oNodeList As XmlNodeList
        Dim aParentNode As XmlNode
        Dim aArraySizeElement As XmlElement

        Try
            ' Each surviving list with at least one record gets an ArraySize and forces output. A
            ' list that differs from the old one but is empty adds nothing and does not set the
            ' flag.
            oNodeList = oXmlDoc.SelectNodes("//ContentInfo")
            If oNodeList.Count > 0 Then
                aParentNode = oNodeList(0).ParentNode
                aArraySizeElement = oXmlDoc.CreateElement("ArraySize")
                aArraySizeElement.InnerText = oNodeList.Count.ToString
                aParentNode.InsertBefore(aArraySizeElement, aParentNode.FirstChild)
                isFullCopy = True
            End If
            oNodeList = oXmlDoc.SelectNodes("//SubjectInfo")
            If oNodeList.Count > 0 Then
                aParentNode = oNodeList(0).ParentNode
                aArraySizeElement = oXmlDoc.CreateElement("ArraySize")
                aArraySizeElement.InnerText = oNodeList.Count.ToString
                aParentNode.InsertBefore(aArraySizeElement, aParentNode.FirstChild)
                isFullCopy = True
            End If
            oNodeList = oXmlDoc.SelectNodes("//PrefixInfo")
            If oNodeList.Count > 0 Then
                aParentNode = oNodeList(0).ParentNode
                aArraySizeElement = oXmlDoc.CreateElement("ArraySize")
                aArraySizeElement.InnerText = oNodeList.Count.ToString
                aParentNode.InsertBefore(aArraySizeElement, aParentNode.FirstChild)
                isFullCopy = True
            End If
            oNodeList = oXmlDoc.SelectNodes("//SuffixInfo")
            If oNodeList.Count > 0 Then
                aParentNode = oNodeList(0).ParentNode
                aArraySizeElement = oXmlDoc.CreateElement("ArraySize")
                aArraySizeElement.InnerText = oNodeList.Count.ToString
                aParentNode.InsertBefore(aArraySizeElement, aParentNode.FirstChild)
                isFullCopy = True
            End If
            If isFullCopy Then
                ' The result wraps the inner XML of the Scan element in a fresh <Scan> tag, so the
                ' attributes of the serialized root, such as namespace declarations, are not
                ' carried over.
                xmlstr = "<Scan>" & oXmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                xmlstr = System.Text.RegularExpressions.Regex.Replace(xmlstr, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Return xmlstr
            End If
            ' Nothing changed that this message reports, so no XML is produced.
            Return ""

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack.
            Throw
        Finally
            oXmlDoc = Nothing
            oNodeList = Nothing
            oXmlnsManager = Nothing
            aParentNode = Nothing
            aArraySizeElement = Nothing
            ScanCopy = Nothing
        End Try

        ' Not reached: every path in the Try returns, and an exception is passed on to the
        ' caller.
        Return xmlstr
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' ［通知登録情報］XML生成<タイマー(イエロー)設定>
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As MFP.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String
        ' Has no error handling. Enable values are lowercased, so "True" is sent as "true", and a
        ' Nothing Enable raises a NullReferenceException to the caller.
        Dim builder As StringBuilder = New StringBuilder
        Dim info As MFP.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        builder.Append("<WeeklyTimer>")
        builder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
        builder.Append("<WeeklyTimerSettingList>")
        ' The count comes from the same list the loop walks, so ArraySize always matches the
        ' number of WeeklyTimerSetting elements written.
        builder.Append(String.Format("<ArraySize>{0}</ArraySize>", WeeklyTimer.WeeklyTimerSettingList.Count))
        For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
            info = WeeklyTimer.WeeklyTimerSettingList.Item(i)
            builder.Append("<WeeklyTimerSetting>")
            builder.Append(String.Format("<Enable>{0}</Enable>", info.Enable.ToLower()))
            builder.Append(String.Format("<Week>{0}</Week>", info.Week))
            builder.Append("<OnTime>")
            ' Hour and Minute are written separately, exactly as stored, with no range check or
            ' padding.
            builder.Append(String.Format("<Hour>{0}</Hour>", info.OnTime.Hour))
            builder.Append(String.Format("<Minute>{0}</Minute>", info.OnTime.Minute))
            builder.Append("</OnTime>")
            builder.Append("<OffTime>")
            builder.Append(String.Format("<Hour>{0}</Hour>", info.OffTime.Hour))
            builder.Append(String.Format("<Minute>{0}</Minute>", info.OffTime.Minute))
            builder.Append("</OffTime>")
            builder.Append("</WeeklyTimerSetting>")
        Next
        builder.Append("</WeeklyTimerSettingList>")
        builder.Append("<LunchTime>")
        builder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower()))
        builder.Append("<OnTime>")
        builder.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
        builder.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
        builder.Append("</OnTime>")
        builder.Append("<OffTime>")
        builder.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
        builder.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
        builder.Append("</OffTime>")
        builder.Append("</LunchTime>")
        builder.Append("<OverTime>")
        builder.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower()))
        ' The lunch and overtime blocks are written once, after the per-day list. Only the
        ' overtime password goes through ToSafeHtml.
        builder.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
        builder.Append("</OverTime>")
        builder.Append("</WeeklyTimer>")
        Return builder.ToString()
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' ［通知登録情報］XML生成<TSIヘッダー設定>
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As MFP.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
        Dim builder As StringBuilder = New StringBuilder
        builder.Append("<TsiConfiguration>")
        ' Enable is lowercased, but NotExistSpecifiedBox is written as stored.
        builder.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
        builder.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
        builder.Append("<TsiList>")
        ' Each entry is rendered by GetTsiSettingMessage, so the Tsi elements follow the ArraySize
        ' in list order.
        builder.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
        For Each info As MFP.Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
            builder.Append(GetTsiSettingMessage(info, MessageNamespace))
        Next
        builder.Append("</TsiList>")
        builder.Append("</TsiConfiguration>")
        Return builder.ToString()
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' ［通知登録情報］XML生成<TSI設定>
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As MFP.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
        Dim builder As StringBuilder = New StringBuilder

        builder.Append("<Tsi>")
        builder.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        builder.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        ' TsiInfo is written for every destination except "none".
        If Not TsiSetting.IsDestinationNone Then
            builder.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
        End If

        ' At most one number element follows, chosen by the first check that holds, in the order
        ' abbreviation, group abbreviation, box. For example, a box destination gives Index,
        ' Destination, TsiInfo and BoxNo.
        If TsiSetting.IsDestinationAbbr Then
            builder.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
        ElseIf TsiSetting.IsDestinationGroupAbbr Then
            builder.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
        ElseIf TsiSetting.IsDestinationBox Then
            builder.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
        End If
        builder.Append("</Tsi>")
        Return builder.ToString()
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' ［通知登録情報］XML生成<イエロータイマーの使用する曜日設定>
    '-----------------------------------------------------------------------------------------------------
    Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As MFP.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
        Dim builder As StringBuilder = New StringBuilder
        builder.Append("<WorkingDaySettingList>")
        ' ArraySize is taken from Count() of the same collection that the loop enumerates.
        builder.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count()))
        For Each info As MFP.Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection
            builder.Append("<WorkingDay>")
            builder.Append(String.Format("<Day>{0}</Day>", info.Day))
            ' Enable is lowercased, while Day is written as stored; a Nothing Enable raises to the
            ' caller.
            builder.Append(String.Format("<Enable>{0}</Enable>", info.Enable.ToLower))
            builder.Append("</WorkingDay>")
        Next
        builder.Append("</WorkingDaySettingList>")
        Return builder.ToString()
    End Function

End Class
End Namespace
