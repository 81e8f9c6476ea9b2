' Builds the XML message fragments that carry device admin settings: referral licence groups,
' device contact info, scan settings, an abbreviated scan delta and the weekly timer. Most
' builders append elements by hand to a StringBuilder and pass free text through ToSafeHtml. The
' abbreviated scan builder instead serializes a pruned copy with CXmlSerializeUtility, reloads it
' into an XmlDocument and edits it. Every list is preceded by an ArraySize element that counts the
' records that follow it. normalizeEmptyAuthServer rewrites a server group setting in place. Each
' method uses only its own locals, so calls can be made in any order.
Imports System.Text
Imports System.Security.Cryptography

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Other"

        ''' <summary>
        ''' This method will be used to normalize AuthServerInfoList object 
        ''' from wrong value to normal value. After mapping xml value to object
        ''' cannot detect node of object same as in Schema.
        ''' 
        ''' USAGE:
        ''' XML value will be defined from SVF as
        ''' Case 1: only set entry value.
        ''' <AuthenticationServerInfo><Entry>AuthenticationServer1</Entry></AuthenticationServerInfo>
        ''' after map to object won't have empty value in other property of object.
        ''' 
        ''' Case 2:
        ''' <AuthenticationServerInfo>
        '''     <Entry>AuthenticationServer1</Entry>
        '''     <ServerName />
        '''     <ServerType />
        '''     <LdapServerInfo>
        '''         <LdapServerName></LdapServerName>
        '''         <BindType></BindType>
        '''         <TimeOut></TimeOut>
        '''         <SSLType></SSLType>
        '''         <SslPortNo></SslPortNo>
        '''         <PortNo></PortNo>
        '''     </LdapServerInfo>
        ''' </AuthenticationServerInfo>
        ''' 
        ''' This kind of data will be set empty string in specific properties.
        ''' 
        ''' This function do NOT support for case 3
        ''' Case 3:
        ''' <AuthenticationServerInfo>
        '''     <Entry>AuthenticationServer1</Entry>
        '''     <ServerName></ServerName>
        '''     <ServerType>3:NTLM V1</ServerType>
        '''     <NtlmInfo>
        '''         <DomainName>d</DomainName>
        '''     </NtlmInfo>
        ''' </AuthenticationServerInfo>
        ''' 
        ''' </summary>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverGroupSetting As CServerGroupSetting)
            ' A Nothing setting or auth list leaves everything untouched, so the later loops over
            ' the group lists only run when an auth server list exists.
            If serverGroupSetting Is Nothing Then Return
            If serverGroupSetting.AuthenticationServerInfoList Is Nothing Then Return

            Dim authenticationServerInfo As CAuthenticationServerInfo
            ' The loop walks a copy because the live list is cleared next and refilled inside the
            ' loop. Each pass adds exactly one item from the copy, so the rebuilt list has the
            ' same length and order as before.
            Dim authenticationServerInfoList As CAuthenticationServerInfoList = serverGroupSetting.AuthenticationServerInfoList.Copy

            serverGroupSetting.AuthenticationServerInfoList.Clear()
            For Each authServerInfo As CAuthenticationServerInfo In authenticationServerInfoList
                ' An entry item keeps only the detail object that matches its server type. Any
                ' other item becomes an empty, unregistered placeholder.
                If authServerInfo.IsEntryInfo Then


                    ' update to ver 25 : R62270 -> set all info null let REST FW set default value to avoid NullReferenceException.
                    authenticationServerInfo = authServerInfo.Copy

                    authServerInfo.ActiveDirectoryInfo = Nothing
                    authServerInfo.LdapServerInfo = Nothing
                    authServerInfo.NtlmInfo = Nothing

                    ' For example, an Ldap item ends with LdapServerInfo restored and
                    ' ActiveDirectoryInfo and NtlmInfo left as Nothing. A server type that matches
                    ' no case keeps all three as Nothing.
                    Select Case authServerInfo.WhatIsMyServerType
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            authServerInfo.ActiveDirectoryInfo = authenticationServerInfo.ActiveDirectoryInfo
                            If authServerInfo.ActiveDirectoryInfo IsNot Nothing Then
                                ' When the Active Directory info is not an SRV-record lookup, the
                                ' DC host name and site name are dropped and the rest of the
                                ' restored object is kept.
                                If Not authServerInfo.ActiveDirectoryInfo.IsActiveDirectorySRVRecord Then
                                    authServerInfo.ActiveDirectoryInfo.ActiveDirectoryDCHostName = Nothing
                                    authServerInfo.ActiveDirectoryInfo.ActiveDirectorySiteName = Nothing
                                End If
                            End If
                        Case CEnumDefine.AuthServerType.Ldap
                            authServerInfo.LdapServerInfo = authenticationServerInfo.LdapServerInfo
                            ' For InetSimpleAuth, LdapServerInfo must not be Nothing. Blank or
                            ' whitespace-only values become Nothing.
                            With authServerInfo.LdapServerInfo
                                ' For example, a TimeOut of "" or "   " becomes Nothing, while
                                ' "30" is kept as it is. SslPortNo and PortNo follow the same rule
                                ' below.
                                If String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authServerInfo.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With
                        ' Both NTLM variants restore the same NtlmInfo property. Only the server
                        ' type tells them apart.
                        Case CEnumDefine.AuthServerType.Ntlm
                            authServerInfo.NtlmInfo = authenticationServerInfo.NtlmInfo
                        Case CEnumDefine.AuthServerType.NTLMv2
                            authServerInfo.NtlmInfo = authenticationServerInfo.NtlmInfo
                    End Select
                    serverGroupSetting.AuthenticationServerInfoList.Add(authServerInfo)
                Else
                    ' update to ver 25
                    authenticationServerInfo = authServerInfo.Copy

                    ' Entry is set to the literal string "false", and every other field, including
                    ' the server name and type, is cleared. The EditFlag value marks the slot as
                    ' not registered.
                    authServerInfo.Entry = "false"
                    authServerInfo.ActiveDirectoryInfo = Nothing
                    authServerInfo.LdapServerInfo = Nothing
                    authServerInfo.NtlmInfo = Nothing
                    authServerInfo.ServerName = Nothing
                    authServerInfo.ServerType = Nothing
                    authServerInfo.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                    serverGroupSetting.AuthenticationServerInfoList.Add(authServerInfo)
                End If
            Next

            ' The remaining loops run over the other lists of the same setting. A group flagged
            ' Modified or Deleted loses its ServerSelect1 and is marked as not an entry. Items
            ' with any other flag are left unchanged.
            For Each serverGroupInfo As CServerGroupInfo In serverGroupSetting.ServerGroupInfoList
                If serverGroupInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or serverGroupInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    serverGroupInfo.ServerSelect1 = Nothing
                    serverGroupInfo.IsEntryInfo = False
                End If
            Next

            ' This walks the rebuilt auth list, so the placeholders added above are checked as
            ' well. Only their edit flag decides the result.
            For Each entryAuthServerInfo As CAuthenticationServerInfo In serverGroupSetting.AuthenticationServerInfoList
                If entryAuthServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or entryAuthServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    entryAuthServerInfo.IsEntryInfo = False
                End If
            Next

            ' ICC server groups get the same Modified or Deleted handling as the groups above.
            For Each iccServerGroupInfo As CIccServerGroupInfo In serverGroupSetting.IccServerGroupInfoList
                If iccServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or iccServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    iccServerGroupInfo.ServerSelect1 = Nothing
                    iccServerGroupInfo.IsEntryInfo = False
                End If

                ' The card-write user name and server are cleared whenever card writing is
                ' disabled, whatever the group's edit flag is.
                If Not iccServerGroupInfo.CardInformationWriteSetting.IsEnable Then
                    iccServerGroupInfo.CardInformationWriteSetting.UserNameSelect = Nothing
                    iccServerGroupInfo.CardInformationWriteSetting.RegistIccInfoServer = Nothing
                End If
            Next

            ' Server entries inside ICC groups and simple groups have no ServerSelect1. Only their
            ' entry flag is cleared.
            For Each iccServerGroupServerInfo As CIccServerGroupServerInfo In serverGroupSetting.IccServerGroupServerInfoList
                If iccServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or iccServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    iccServerGroupServerInfo.IsEntryInfo = False
                End If
            Next

            For Each simpleServerGroupInfo As CSimpleServerGroupInfo In serverGroupSetting.SimpleServerGroupInfoList
                If simpleServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or simpleServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    simpleServerGroupInfo.ServerSelect1 = Nothing
                    simpleServerGroupInfo.IsEntryInfo = False
                End If
            Next

            For Each simpleServerGroupServerInfo As CSimpleServerGroupServerInfo In serverGroupSetting.SimpleServerGroupServerInfoList
                If simpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or simpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    simpleServerGroupServerInfo.IsEntryInfo = False
                End If
            Next

        End Sub

        ''' <summary>
        ''' Counts every element named recordName anywhere in the document and inserts the count as
        ''' a first child under the parent of the first match. For example, three Item elements
        ''' under List give &lt;List&gt;&lt;ArraySize&gt;3&lt;/ArraySize&gt;&lt;Item/&gt;... When
        ''' matches sit under different parents, the count covers all of them but is inserted only
        ''' once.
        ''' </summary>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim xmlDoc = New XmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement

            ' LoadXml runs before the Try, so malformed input raises to the caller instead of
            ' producing "".
            xmlDoc.LoadXml(sourceXml)
            Try
                ' recordName is placed into the XPath as it stands, so it must be a plain element
                ' name. The query finds only elements that have no namespace.
                nodes = xmlDoc.SelectNodes("//" & recordName)
                If nodes.Count > 0 Then
                    node = nodes.Item(0).ParentNode
                    element = xmlDoc.CreateElement("ArraySize")
                    element.InnerText = nodes.Count.ToString
                    node.InsertBefore(element, node.FirstChild)
                End If

                ' With no match, the input comes back re-serialized with no other change.
                Return xmlDoc.InnerXml
            Catch ex As Exception
                ' Any failure after loading yields an empty string rather than partial XML.
                Return ""
            End Try

        End Function

#End Region

        ''' <summary>
        ''' Builds ReferLicence/ReferLicenceGroupList with an ArraySize element followed by one
        ''' ReferLicenceGroup element per group. Only the group name goes through ToSafeHtml; the
        ''' number and level are inserted as they are. Any exception returns "".
        ''' </summary>
        Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CReferLicenceSetting _
                                                   , ByVal MessageNamespace As String) As String

            Dim localReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CReferLicenceSetting
            Dim strSerializedXml As String
            Dim body As String
            Dim oSb As StringBuilder
            Dim strParameter As String
            Dim subTitle As String
            Dim argData As Object

            localReferLicenceSetting = ReferLicenceSetting.Copy()
            ' The three placeholders are filled per group from argData, in the order number, name,
            ' level.
            strParameter = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            subTitle = "<ArraySize>{0}</ArraySize>"
            Try
                oSb = New StringBuilder
                oSb.Append("<ReferLicence>")
                oSb.Append("<ReferLicenceGroupList>")
                ' The count is the full list length, which matches the loop because every group is
                ' written. For example, two groups give <ArraySize>2</ArraySize> followed by two
                ' ReferLicenceGroup elements.
                oSb.Append(String.Format(subTitle, ReferLicenceSetting.ReferLicenceGroupList.Count))
                For Each referLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    argData = New Object() {referLicenceGroup.ReferGroupNo _
                                            , CMessageUtility.ToSafeHtml(referLicenceGroup.ReferGroupName) _
                                            , referLicenceGroup.ReferPossibleLevel}
                    body = String.Format(strParameter, argData)
                    oSb.Append(body)
                Next
                oSb.Append("</ReferLicenceGroupList>")
                oSb.Append("</ReferLicence>")
                strSerializedXml = oSb.ToString

                Return strSerializedXml
            Catch ex As Exception
                Return ""
            Finally
                ' Nothing to do.
            End Try
        End Function

        ''' <summary>
        ''' Writes the general and user contact fields, in a fixed order, under a System root. Every
        ''' value goes through ToSafeHtml. There is no Try, so a Nothing GeneralContact or
        ''' UserContanct raises to the caller.
        ''' </summary>
        Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo _
                                                         , ByVal MessageNamespace As String) As String

            Dim oSb As New System.Text.StringBuilder
            Dim serializedXml As String

            ' Element order here is the order in the output. Moving an Append line changes the
            ' message layout.
            oSb.Append("<System>")
            oSb.Append("<GeneralContact>")
            oSb.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            oSb.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            oSb.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            oSb.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            oSb.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            oSb.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            oSb.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            oSb.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            oSb.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            oSb.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            oSb.Append("</GeneralContact>")
            oSb.Append("<UserContact>")
            ' UserContanct is the property name as the data object spells it.
            oSb.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            oSb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            oSb.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            oSb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", ToSafeHtml(DeviceGeneralInfo.UserContanct.InternalNumber)))
            oSb.Append("</UserContact>")
            oSb.Append("</System>")

            serializedXml = oSb.ToString()
            Return serializedXml

        End Function

        ''' <summary>
        ''' Writes the full scan setting as one Scan element. Only AnyString goes through
        ''' ToSafeHtml; every other value is formatted as it stands. Two elements appear only under
        ''' a condition.
        ''' </summary>
        Shared Function GetPermanentSettingScanMessage(Scan As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
            Dim oSb As New StringBuilder
            oSb.Append("<Scan>")
            ' PanelLockTimeOut is nested three levels deep, as
            ' Function/RealTwainDefault/PanelLockTimeOut, all inside this one literal.
            oSb.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            oSb.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            oSb.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            oSb.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            oSb.Append(String.Format("<PrefixSuffixDefaultNo>{0}</PrefixSuffixDefaultNo>", Scan.PrefixSuffixDefaultNo))
            oSb.Append(String.Format("<CompactPDFOperationSetting>{0}</CompactPDFOperationSetting>", Scan.CompactPDFOperationSetting))
            oSb.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            oSb.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            oSb.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            oSb.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            oSb.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))

            oSb.Append("<ScanFileNameSetting>")
            oSb.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            oSb.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' String.Equals is ordinal and case-sensitive, so AnyString is written only when
            ' AddString is exactly "AnyString". A value of "anystring" leaves it out.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                oSb.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            oSb.Append("</ScanFileNameSetting>")

            'searchable pdf filename create
            oSb.Append("<SearchablePdfFileNameCreate>")
            ' Enable is always written. MaxLength and FileNameConfirm follow it only when IsEnable
            ' is true.
            oSb.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                oSb.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                oSb.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            oSb.Append("</SearchablePdfFileNameCreate>")

            oSb.Append("</Scan>")
            Return oSb.ToString()
        End Function

        ''' <summary>
        ''' If ContentSettingList and PrefixSettingList and SubjectSettingList
        ''' and SuffixSettingList and ScanDefault and PrintInSending 
        ''' has not changed, please send Nothing as these properties.
        ''' Because that "\r\n" running with this function will replace to "&#xD;"
        ''' and is same as ""
        ''' </summary>
        ''' <param name="Scan"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan, ByVal oldScan As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String

            Dim localScan As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan
            Dim strSerializedXml As String

            ' All pruning below is done on the object returned by Scan.Copy, and oldScan is only
            ' read.
            localScan = Scan.Copy( _
                )

            'call this after SerializedXml is created.
            Dim tmpXmlDoc As System.Xml.XmlDocument
            Dim xmlns As System.Xml.XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim element As XmlElement
            Dim node As XmlNode
            Dim haveAppendArraySize As Boolean = False
            Dim i As Integer
            Dim keyword As String
            Dim now As DateTime
            Dim rnd As Random

#Region " REPLACE STRING "
            ' The placeholder is "#0A0D", a random number from a time-seeded Random, and ";". For
            ' example, if Next returns 12345, the key is "#0A0D12345;". The random part keeps it
            ' from matching text that is already in Content. The Mod keeps the seed inside Int32
            ' range, so Convert cannot overflow.
            now = DateTime.Now
            rnd = New Random(Convert.ToInt32(now.Ticks Mod Int32.MaxValue))
            keyword = "#0A0D" & rnd.Next().ToString & ";"

            ' These properties are always set to Nothing on the copy, whether or not they changed,
            ' before serialization.
            With localScan
                .CompactPdfQuality = Nothing
                .CompactPDFOperationSetting = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing

                ' Each list is compared with oldScan through Equals, and an unchanged list is set
                ' to Nothing. Only a changed ContentSettingList has its text rewritten.
                If .ContentSettingList.Equals( _
                    oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    For i = 0 To (.ContentSettingList.Count - 1)
                        With .ContentSettingList(i)
                            If .Content IsNot Nothing Then
                                ' Only the CR LF pair is swapped for the keyword. For example, "a"
                                ' & vbCrLf & "b" becomes "a#0A0D12345;b" and is turned back after
                                ' serialization. A lone CR or LF is left as it is.
                                If .Content.Length > 0 AndAlso InStr(.Content, "" & vbCrLf & "") > 0 Then
                                    .Content = .Content.Replace("" & vbCrLf & "", keyword)
                                End If
                            End If
                        End With
                    Next
                End If


                If .PrefixSettingList.Equals( _
                    oldScan.PrefixSettingList) Then
                    .PrefixSettingList = Nothing
                End If

                If .SubjectSettingList.Equals( _
                    oldScan.SubjectSettingList) Then
                    .SubjectSettingList = Nothing
                End If

                If .SuffixSettingList.Equals( _
                    oldScan.SuffixSettingList) Then
                    .SuffixSettingList = Nothing
                End If

                ' A changed ScanDefault holds no counted list, so the flag is set here. This lets
                ' a change to the default alone still produce output.
                If .ScanDefault.Equals( _
                    oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    haveAppendArraySize = True
                End If

                ' searchablePdf
                .SearchablePdfLanguageList = Nothing
            End With
#End Region

            ' The pruned copy is serialized with MessageNamespace. The XML built here is the
            ' source for the reload and ArraySize steps that follow.
            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(localScan, GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan), MessageNamespace)
            ' Turns the placeholder back into a line break only after serializing. Per the summary
            ' above, a line break passed through the serializer would come out as "&#xD;", which
            ' the device reads the same as "".
            strSerializedXml = strSerializedXml.Replace(keyword, "" & vbCrLf & "")

            tmpXmlDoc = New System.Xml.XmlDocument
            ' PreserveWhitespace keeps whitespace-only text and the layout between elements as
            ' serialized, instead of letting the loader drop it.
            tmpXmlDoc.PreserveWhitespace = True
            tmpXmlDoc.LoadXml(strSerializedXml)
            xmlns = New System.Xml.XmlNamespaceManager(tmpXmlDoc.NameTable)
            xmlns.AddNamespace("m", MessageNamespace)


            Try

                ' Each of the four record names gets the same treatment as appendArraySizeTag. Its
                ' matches are counted, and ArraySize is inserted as the first child of the first
                ' match's parent. For example, two ContentInfo elements get
                ' <ArraySize>2</ArraySize> ahead of them. Any list that is found sets the flag.
                nodes = tmpXmlDoc.SelectNodes("//ContentInfo")
                If nodes.Count > 0 Then
                    node = nodes.Item(0).ParentNode
                    element = tmpXmlDoc.CreateElement("ArraySize")
                    element.InnerText = nodes.Count.ToString
                    node.InsertBefore(element, node.FirstChild)
                    haveAppendArraySize = True
                End If

                nodes = tmpXmlDoc.SelectNodes("//SubjectInfo")
                If nodes.Count > 0 Then
                    node = nodes.Item(0).ParentNode
                    element = tmpXmlDoc.CreateElement("ArraySize")
                    element.InnerText = nodes.Count.ToString
                    node.InsertBefore(element, node.FirstChild)
                    haveAppendArraySize = True
                End If

                nodes = tmpXmlDoc.SelectNodes("//PrefixInfo")
                If nodes.Count > 0 Then
                    node = nodes.Item(0).ParentNode
                    element = tmpXmlDoc.CreateElement("ArraySize")
                    element.InnerText = nodes.Count.ToString
                    node.InsertBefore(element, node.FirstChild)
                    haveAppendArraySize = True
                End If

                nodes = tmpXmlDoc.SelectNodes("//SuffixInfo")
                If nodes.Count > 0 Then
                    node = nodes.Item(0).ParentNode
                    element = tmpXmlDoc.CreateElement("ArraySize")
                    element.InnerText = nodes.Count.ToString
                    node.InsertBefore(element, node.FirstChild)
                    haveAppendArraySize = True
                End If


                ' The default number is compared on the caller's Scan, because the copy is not
                ' used for this check. A change here also forces output even when no list is
                ' present.
                If Not Scan.PrefixSuffixDefaultNo.Equals(oldScan.PrefixSuffixDefaultNo) Then
                    haveAppendArraySize = True
                End If

                ' When no list, default or default number changed, the method returns "" so the
                ' caller can tell that nothing needs to be sent.
                If haveAppendArraySize Then
                    ' The root is rebuilt as a bare Scan tag around the inner XML of the first
                    ' Scan element found. This drops any attributes on the serialized root,
                    ' including namespace declarations.
                    strSerializedXml = "<Scan>" & tmpXmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                    ' This replaces "Setting" inside markup only, leaving text values as they
                    ' are. For example, ContentSettingList becomes ContentInfoList.
                    strSerializedXml = System.Text.RegularExpressions.Regex.Replace(strSerializedXml, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                    Return strSerializedXml
                Else
                    Return ""
                End If
            Catch ex As Exception
                ' Throw with no argument rethrows with the original stack. The Finally block still
                ' runs and releases the local references.
                Throw
            Finally
                tmpXmlDoc = Nothing
                nodes = Nothing
                xmlns = Nothing
                node = Nothing
                element = Nothing
                localScan = Nothing
            End Try

            ' This line is not reached, since every path in the Try block returns or throws.
            Return strSerializedXml

        End Function

        ''' <summary>
        ''' First counts the settings whose IsEditFlag is true, so ArraySize can be written ahead of
        ''' the list and match the number of WeeklyTimerSetting elements. For example, seven
        ''' settings with two flagged give &lt;ArraySize&gt;2&lt;/ArraySize&gt; and two elements.
        ''' Lunch time, overtime and learning settings follow the list.
        ''' </summary>
        Shared Function GetPermanentSettingWeeklyTimerMessage(WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String
            Dim oSb As New StringBuilder
            Dim index As Integer
            Dim arraySize As Integer = 0
            For Each _weeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
                If _weeklyTimerSetting.IsEditFlag Then
                    arraySize += 1
                End If
            Next
            ' -------------------------------------------------------------------
            Dim __weeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            oSb.Append("<WeeklyTimer>")
            ' Enable values are lowercased with ToLower, so "True" is sent as "true". OffPowerMode
            ' is written only when the timer is enabled.
            oSb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))
            If WeeklyTimer.IsEnable Then
                oSb.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
            End If
            oSb.Append("<WeeklyTimerSettingList>")

            oSb.Append(String.Format("<ArraySize>{0}</ArraySize>", arraySize))
            For index = 0 To (WeeklyTimer.WeeklyTimerSettingList.Count - 1)
                __weeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(index)

                ' Settings whose IsEditFlag is false are skipped, which keeps this loop in step
                ' with the count taken above.
                If __weeklyTimerSetting.IsEditFlag Then
                    oSb.Append("<WeeklyTimerSetting>")
                    oSb.Append(String.Format("<Enable>{0}</Enable>", __weeklyTimerSetting.Enable.ToLower))
                    oSb.Append(String.Format("<Week>{0}</Week>", __weeklyTimerSetting.Week))
                    oSb.Append("<OnTime>")
                    ' Hour and Minute are written as stored, with no padding or range check.
                    oSb.Append(String.Format("<Hour>{0}</Hour>", __weeklyTimerSetting.OnTime.Hour))
                    oSb.Append(String.Format("<Minute>{0}</Minute>", __weeklyTimerSetting.OnTime.Minute))
                    oSb.Append("</OnTime>")
                    oSb.Append("<OffTime>")
                    oSb.Append(String.Format("<Hour>{0}</Hour>", __weeklyTimerSetting.OffTime.Hour))
                    oSb.Append(String.Format("<Minute>{0}</Minute>", __weeklyTimerSetting.OffTime.Minute))
                    oSb.Append("</OffTime>")
                    oSb.Append("</WeeklyTimerSetting>")
                End If

            Next
            oSb.Append("</WeeklyTimerSettingList>")
            oSb.Append("<LunchTime>")
            ' Lunch time and overtime are always written, whatever the main Enable value is.
            oSb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower))
            oSb.Append("<OnTime>")
            oSb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            oSb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            oSb.Append("</OnTime>")
            oSb.Append("<OffTime>")
            oSb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            oSb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            oSb.Append("</OffTime>")
            oSb.Append("</LunchTime>")
            oSb.Append("<OverTime>")
            oSb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
            ' The password is the only value in this message that goes through ToSafeHtml.
            oSb.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            oSb.Append("</OverTime>")
            oSb.Append("<LearningSetting>")
            ' The learning Enable value is written as stored, without the ToLower applied to the
            ' other Enable values.
            oSb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
            oSb.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))

            ' add 20131008 for R78016. Kindly let FW decide the value of UsageDataClear
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                ' The element is added only when IsUsageDataClear is true, so the tag is missing
                ' from the message otherwise.
                oSb.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
            End If
            ' add end.

            oSb.Append("</LearningSetting>")
            ' The closing root tag ends the fragment. The result carries no namespace declaration
            ' of its own.
            oSb.Append("</WeeklyTimer>")
            Return oSb.ToString()
        End Function

    End Class
End Namespace
