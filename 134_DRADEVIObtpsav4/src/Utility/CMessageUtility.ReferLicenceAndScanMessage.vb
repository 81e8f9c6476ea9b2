' Builds XML message fragments for administrator settings: a licence-referral group list, device
' contact details, and the scan settings in a full form and an abbreviated, change-only form. It
' also holds helpers that reshape authentication-server data and that insert ArraySize counts into
' XML. Every method is Shared and works only on its arguments, so there is no shared state and no
' required call order. Most builders concatenate tags with StringBuilder and String.Format. The
' abbreviated scan builder instead clears members on a copy, serializes it through
' CXmlSerializeUtility, and then edits the result as an XmlDocument.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.LocalAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Preset
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.Text
Imports System.Security.Cryptography

Namespace Utility
Partial Public Class CMessageUtility

#Region "AdminSetting"

    'ADD START 2011/04/06 XML Node Correct
    Private Shared Sub normalizeEmptyAuthServer(ByVal serverGroupSetting As DataObjectV74.Device.UserAuth.Parameter.CServerGroupSetting)
        ' Edits serverGroupSetting in place and returns nothing. A Nothing setting or a Nothing
        ' server list leaves everything untouched; the group lists further down are not
        ' null-checked.
        If serverGroupSetting Is Nothing Then
            Exit Sub
        End If
        If serverGroupSetting.AuthenticationServerInfoList Is Nothing Then
            Exit Sub
        End If

        ' Snapshots the list and then empties the original. The loop reads the snapshot and
        ' re-adds each item to the original list, so the list being enumerated is never modified,
        ' and the original order is kept.
        Dim nAuthenticationServerInfoList As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverGroupSetting.AuthenticationServerInfoList.Copy()
        serverGroupSetting.AuthenticationServerInfoList.Clear()

        ' Each item goes back exactly once. An entry item is trimmed to the detail block for its
        ' server type. A non-entry item is blanked down to a "false" Entry flag.
        For Each oAuthenticationServerInfo As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo In nAuthenticationServerInfoList
            If oAuthenticationServerInfo.IsEntryInfo Then
                ' This second copy keeps the three detail blocks, so that after all of them are
                ' cleared below, only the block that matches the server type is restored.
                Dim nAuthenticationServerInfo As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo = oAuthenticationServerInfo.Copy()

                'PGRADE-1303-A
                oAuthenticationServerInfo.ActiveDirectoryInfo = Nothing
                oAuthenticationServerInfo.LdapServerInfo = Nothing
                oAuthenticationServerInfo.NtlmInfo = Nothing

                ' For example, an LDAP entry that also carries ActiveDirectoryInfo and NtlmInfo
                ' leaves here with only LdapServerInfo. A server type that matches no case leaves
                ' all three blocks as Nothing.
                Select Case oAuthenticationServerInfo.WhatIsMyServerType
                    'PGRADE-1303-M
                    Case DataObjectV74.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        oAuthenticationServerInfo.ActiveDirectoryInfo = nAuthenticationServerInfo.ActiveDirectoryInfo
                        'ADD START 2011/02/23 Restriction Cycle Cor
                        If oAuthenticationServerInfo.ActiveDirectoryInfo IsNot Nothing Then
                            ' When the SRV record is not used, the DC host name and site name are
                            ' dropped, so only SRV-based Active Directory entries keep them.
                            If oAuthenticationServerInfo.ActiveDirectoryInfo.IsActiveDirectorySRVRecord = False Then
                                oAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDCHostName = Nothing
                                oAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectorySiteName = Nothing
                            End If
                        End If
                        'ADD E N D 2011/02/23 Restriction Cycle Cor
                        'MOD START 2011/04/06 XML Node Correct
                    Case DataObjectV74.Device.Common.CEnumDefine.AuthServerType.LDAP
                        oAuthenticationServerInfo.LdapServerInfo = nAuthenticationServerInfo.LdapServerInfo

                        With oAuthenticationServerInfo.LdapServerInfo
                            ' Blank or whitespace-only TimeOut, SslPortNo and PortNo become
                            ' Nothing so the element is omitted rather than sent empty. For LDAP
                            ' entries, LdapServerInfo must not be Nothing here.
                            If String.IsNullOrWhiteSpace(oAuthenticationServerInfo.LdapServerInfo.TimeOut) Then
                                .TimeOut = Nothing
                            End If

                            If String.IsNullOrWhiteSpace(oAuthenticationServerInfo.LdapServerInfo.SslPortNo) Then
                                .SslPortNo = Nothing
                            End If

                            If String.IsNullOrWhiteSpace(oAuthenticationServerInfo.LdapServerInfo.PortNo) Then
                                .PortNo = Nothing
                            End If
                        End With

                        'MOD E N D 2011/04/06 XML Node Correct
                    Case DataObjectV74.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        ' Ntlmv2 and Ntlm share NtlmInfo, so both cases restore the same block.
                        oAuthenticationServerInfo.NtlmInfo = nAuthenticationServerInfo.NtlmInfo
                    Case DataObjectV74.Device.Common.CEnumDefine.AuthServerType.Ntlm
                        oAuthenticationServerInfo.NtlmInfo = nAuthenticationServerInfo.NtlmInfo
                End Select
                serverGroupSetting.AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
            Else
                Dim nAuthenticationServerInfo As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo = oAuthenticationServerInfo.Copy()
                ' A non-entry item keeps only the fields that are not cleared here. Its name,
                ' type, edit flag and every detail block are set to Nothing.
                oAuthenticationServerInfo.Entry = "false"
                oAuthenticationServerInfo.ActiveDirectoryInfo = Nothing
                oAuthenticationServerInfo.LdapServerInfo = Nothing
                oAuthenticationServerInfo.NtlmInfo = Nothing
                oAuthenticationServerInfo.ServerName = Nothing
                oAuthenticationServerInfo.ServerType = Nothing
                oAuthenticationServerInfo.EditFlag = Nothing
                serverGroupSetting.AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
            End If
        Next

        ' Server groups with a Modified or Appended edit flag lose ServerSelect1 and are marked as
        ' not entry info. Groups with other flags are left as they are.
        For Each oServerGroupInfo As DataObjectV74.Device.UserAuth.Parameter.CServerGroupInfo In serverGroupSetting.ServerGroupInfoList
            If oServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _
               oServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                oServerGroupInfo.ServerSelect1 = Nothing
                oServerGroupInfo.IsEntryInfo = False
            End If
        Next

        ' Runs over the rebuilt list, so it sees the items as trimmed above. Modified or Appended
        ' servers are marked as not entry info.
        For Each cNewAuthenticationServerInfo As DataObjectV74.Device.UserAuth.Parameter.CAuthenticationServerInfo In serverGroupSetting.AuthenticationServerInfoList
            If cNewAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _
               cNewAuthenticationServerInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                cNewAuthenticationServerInfo.IsEntryInfo = False
            End If
        Next

        For Each cIccServerGroupInfo As DataObjectV74.Device.UserAuth.Parameter.CIccServerGroupInfo In serverGroupSetting.IccServerGroupInfoList
            If cIccServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _
               cIccServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                cIccServerGroupInfo.ServerSelect1 = Nothing
                cIccServerGroupInfo.IsEntryInfo = False
            End If
            ' Applies whatever the edit flag is: when card-information writing is disabled, its
            ' user-name selection and registration server are cleared.
            If Not cIccServerGroupInfo.CardInformationWriteSetting.IsEnable Then
                cIccServerGroupInfo.CardInformationWriteSetting.UserNameSelect = Nothing
                cIccServerGroupInfo.CardInformationWriteSetting.RegistIccInfoServer = Nothing
            End If
        Next

        For Each cIccServerGroupServerInfo As DataObjectV74.Device.UserAuth.Parameter.CIccServerGroupServerInfo In serverGroupSetting.IccServerGroupServerInfoList
            If cIccServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _
               cIccServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                cIccServerGroupServerInfo.IsEntryInfo = False
            End If
        Next

        'ADD START 2011/05/24 Simple Server Group
        For Each oSimpleServerGroupInfo As DataObjectV74.Device.UserAuth.Parameter.CSimpleServerGroupInfo In serverGroupSetting.SimpleServerGroupInfoList
            ' Simple server groups follow the same Modified/Appended rule as ordinary server
            ' groups, including clearing ServerSelect1.
            If oSimpleServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _
               oSimpleServerGroupInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                oSimpleServerGroupInfo.ServerSelect1 = Nothing
                oSimpleServerGroupInfo.IsEntryInfo = False
            End If
        Next

        ' Simple server-group servers only have IsEntryInfo cleared for Modified or Appended
        ' items, in the same way as the ICC server-group servers.
        For Each oSimpleServerGroupServerInfo As DataObjectV74.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo In serverGroupSetting.SimpleServerGroupServerInfoList
            If oSimpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _
               oSimpleServerGroupServerInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                oSimpleServerGroupServerInfo.IsEntryInfo = False
            End If
        Next
        'ADD END 2011/05/24 Simple Server Group
    End Sub
    'ADD E N D 2011/04/06 XML Node Correct

    Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String

        ' LoadXml sits outside the Try, so malformed input throws to the caller rather than
        ' returning an empty string.
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(sourceXml)

        Try
            Dim nodeList As XmlNodeList
            ' The "//" prefix matches recordName elements anywhere in the document. The count
            ' therefore covers every match, even matches under different parents, yet the tag goes
            ' only under the parent of the first match.
            nodeList = xmlDoc.SelectNodes("//" + recordName)
            If nodeList.Count > 0 Then
                Dim oParentNode As XmlNode
                oParentNode = nodeList(0).ParentNode
                Dim arraySize As XmlElement
                ' For example, three Item elements under List become List containing ArraySize 3
                ' followed by the three Items. With zero matches the XML comes back unchanged.
                arraySize = xmlDoc.CreateElement("ArraySize")
                arraySize.InnerText = nodeList.Count.ToString
                oParentNode.InsertBefore(arraySize, oParentNode.FirstChild)
            End If

            Return xmlDoc.InnerXml
        Catch ex As Exception
            ' Any failure after loading, such as an invalid recordName in the XPath, yields an
            ' empty string instead of an exception.
            Return ""
        End Try

    End Function
    Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DataObjectV74.Device.AdminSetting.Permanent.CReferLicenceSetting, _
                                                       ByVal MessageNamespace As String) As String


        Dim nReferLicenceSetting As DataObjectV74.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy()
        Dim ReferLicenceGroupFormatSingle As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
        Dim ArraySizeFormat As String = "<ArraySize>{0}</ArraySize>"
        Dim sbSourceXml As StringBuilder
        Dim referLicenceGroupXml As String
        Try
            sbSourceXml = New StringBuilder
            sbSourceXml.Append("<ReferLicence>")
            sbSourceXml.Append("<ReferLicenceGroupList>")
            ' The count is written before the groups and is taken from the caller's list. Two
            ' groups give ArraySize 2 followed by two ReferLicenceGroup elements.
            sbSourceXml.Append(String.Format(ArraySizeFormat, ReferLicenceSetting.ReferLicenceGroupList.Count))
            For Each oReferLicenceGroup As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                ' Only the group name passes through ToSafeHtml. The group number and possible
                ' level are inserted exactly as String.Format renders them.
                referLicenceGroupXml = String.Format(ReferLicenceGroupFormatSingle, _
                                 oReferLicenceGroup.ReferGroupNo, _
                                 ToSafeHtml(oReferLicenceGroup.ReferGroupName), _
                                oReferLicenceGroup.ReferPossibleLevel)

                sbSourceXml.Append(referLicenceGroupXml)
            Next

            sbSourceXml.Append("</ReferLicenceGroupList>")
            sbSourceXml.Append("</ReferLicence>")
            Return sbSourceXml.ToString
        Catch ex As Exception
            ' Any exception, for example a Nothing group list, turns the whole message into an
            ' empty string.
            Return ""
        End Try
    End Function

    Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As DataObjectV74.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, _
                                                       ByVal MessageNamespace As String) As String
        ' Elements come out in a fixed order: System, then GeneralContact, then UserContact. There
        ' is no Try, so a Nothing GeneralContact or UserContanct throws to the caller. Every value
        ' except PhoneNumber and InternalNumber goes through ToSafeHtml; those two are formatted
        ' directly, and a Nothing value there yields an empty element.
        Dim output As New StringBuilder

        '2011/02/24 Update Start Out of Range Correction
        '<System>
        output.Append("<System>")
        '    <GeneralContact>
        output.Append("<GeneralContact>")
        '        <SiteName>
        output.Append(String.Format("<SiteName>{0}</SiteName>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
        '        <Info>
        output.Append(String.Format("<Info>{0}</Info>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
        '        <ProductHelpUrl>
        output.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
        '        <CorpUrl>
        output.Append(String.Format("<CorpUrl>{0}</CorpUrl>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
        '        <SupplyInfo>
        output.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
        '        <PhoneNumber>
        output.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", _
                                    DeviceGeneralInfo.GeneralContact.PhoneNumber))
        '        <EmailAddress>
        output.Append(String.Format("<EmailAddress>{0}</EmailAddress>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
        '        <UtilityLink>
        output.Append(String.Format("<UtilityLink>{0}</UtilityLink>", _
                                    ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
        '        <OnlineHelpUrl>
        output.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", _
         ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))

        '        <DriverUrl>
        output.Append(String.Format("<DriverUrl>{0}</DriverUrl>", _
         ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))

        '    </GeneralContact>
        output.Append("</GeneralContact>")
        '    <UserContact>
        output.Append("<UserContact>")
        '        <Contact>
        output.Append(String.Format("<Contact>{0}</Contact>", _
                                    ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
        '        <Name>
        output.Append(String.Format("<Name>{0}</Name>", _
                                    ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
        '        <Location>
        output.Append(String.Format("<Location>{0}</Location>", _
                                    ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
        '        <InternalNumber>
        output.Append(String.Format("<InternalNumber>{0}</InternalNumber>", _
                                    DeviceGeneralInfo.UserContanct.InternalNumber))
        '    </UserContact>
        output.Append("</UserContact>")
        '</System>
        output.Append("</System>")
        '2011/02/24 Update End Out of Range Correction
        Return output.ToString
    End Function

    ''' <summary>
    ''' Writes every scan setting in a fixed order with no comparison against earlier values. There
    ''' is no Try, so a Nothing nested object such as ScanFunction, ScanToUsb or ScanFileNameSetting
    ''' throws to the caller.
    ''' </summary>
    Public Shared Function GetPermanentSettingScanMessage( _
                                       ByVal Scan As DataObjectV74.Device.AdminSetting.Permanent.CScan, _
                                        ByVal MessageNamespace As String) As String

        Dim output As StringBuilder

        output = New StringBuilder


        output.Append("<Scan>")


        'Common Setting
        output.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", _
                                    Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))


        ' Plain values are formatted without ToSafeHtml. Only AnyString is passed through it in
        ' this method.
        output.Append(String.Format("<CompressMono>{0}</CompressMono>", _
                            Scan.CompressMono))

        output.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", _
                    Scan.CompressJpeg))

        output.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", _
                    Scan.CompactPdfQuality))


        output.Append(String.Format("<PrefixSuffixDefaultNo>{0}</PrefixSuffixDefaultNo>", _
                    Scan.PrefixSuffixDefaultNo))

        output.Append(String.Format("<CompactPDFOperationSetting>{0}</CompactPDFOperationSetting>", _
                    Scan.CompactPDFOperationSetting))

        'ADD START 1344
        output.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", _
                    Scan.ScanToUsb.Enable))
        'ADD END 1344
        output.Append(String.Format("<OcrSetting>{0}</OcrSetting>", _
                    Scan.OcrSetting))
        'ADD START 2012/11/15 Add+
        output.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", _
                    Scan.GraphicOutline))
        ' A Nothing value here, as with the other simple settings, renders as an empty element,
        ' because String.Format treats Nothing as an empty string.
        output.Append(String.Format("<Pdf_A>{0}</Pdf_A>", _
                    Scan.Pdf_A))
        'ADD E N D 2012/11/15 Add+

        output.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", _
                    Scan.LinearizedPdf))

        output.Append("<ScanFileNameSetting>")
        output.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
        output.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
        ' AnyString is written only when AddString is exactly "AnyString", compared
        ' case-sensitively. A Nothing AddString throws at this Equals call.
        If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
            output.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))

        End If
        output.Append("</ScanFileNameSetting>")

        output.Append("<SearchablePdfFileNameCreate>")
        output.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
        ' Enable is always written. MaxLength and FileNameConfirm follow it only when IsEnable is
        ' true.
        If Scan.SearchablePdfFileNameCreate.IsEnable Then
            output.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
            output.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
        End If
        output.Append("</SearchablePdfFileNameCreate>")

        'ADF Setting
        output.Append(String.Format("<ADFSkewSetting>{0}</ADFSkewSetting>", _
                    Scan.ADFSkewSetting))

        'End Scan
        output.Append("</Scan>")

        ' The result carries no namespace declaration; the string is exactly the tags appended
        ' above.
        Return output.ToString
    End Function


    ''' <summary>
    ''' Returns only what differs between Scan and oldScan, wrapped in a Scan element. If nothing
    ''' counted as changed, it returns an empty string.
    ''' </summary>
    Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DataObjectV74.Device.AdminSetting.Permanent.CScan, _
                                                            ByVal oldScan As DataObjectV74.Device.AdminSetting.Permanent.CScan, _
                                                            ByVal MessageNamespace As String) As String

        ' Members are cleared on this copy rather than on Scan. Scan itself is still read directly
        ' later, for PrefixSuffixDefaultNo.
        Dim tmpScan As DataObjectV74.Device.AdminSetting.Permanent.CScan = Scan.Copy()
        Dim bScanChanged As Boolean = False
        Dim arrayItemMotherNode As XmlNode
        Dim arraySizeElement As XmlElement
        Dim nodeList As XmlNodeList
        Dim serializedSettings As String

        '' Begin 'MOD 2011/02/28 UFD
        'Replace in case of Serialize Scan to XML :
        ' <br> breaking line must be replace in such
        'way as it will be not changed when send to
        '.NET Web Service.
        Dim dtNow As DateTime = DateTime.Now
        ' Taking Ticks modulo Integer.MaxValue keeps the seed inside the Int32 range, so
        ' Convert.ToInt32 cannot overflow.
        Dim r As New Random(Convert.ToInt32(dtNow.Ticks Mod Integer.MaxValue))
        ' A marker made of a fixed prefix, a random number and a semicolon stands in for CRLF
        ' while Content is serialized. The random part makes a clash with real text less likely.
        ' For example, "a" CRLF "b" becomes "a#0A0D12345;b" and is turned back after
        ' serialization.
        Dim sIntence As String = "#0A0D" & r.Next().ToString() & ";"
        '' End 'MOD 2011/02/28 UFD
        With tmpScan
            ' These members are cleared every time, so whether they changed plays no part in the
            ' result or in bScanChanged.
            .CompactPdfQuality = Nothing
            .CompactPDFOperationSetting = Nothing
            .ADFSkewSetting = Nothing
            .CompressJpeg = Nothing
            .CompressMono = Nothing
            .PrintInSending = Nothing
            .ScanFunction = Nothing
            .ScanToUsb = Nothing

            ' Equality here depends on the list type's own Equals. When the lists differ, the list
            ' is kept and each Content has its CRLFs swapped for the marker.
            If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                .ContentSettingList = Nothing
            Else
                '2009/02/04 Update Start Commonspec
                Dim i As Integer
                For i = 0 To .ContentSettingList.Count - 1
                    ' Begin 'MOD 2011/02/28 UFD
                    With .ContentSettingList.Item(i)

                        ' Content values that are Nothing, empty, or free of CRLF are left as they
                        ' are.
                        If .Content IsNot Nothing AndAlso _
                           .Content.Length > 0 AndAlso _
                           InStr(.Content, vbCrLf) > 0 Then
                            .Content = .Content.Replace(vbCrLf, sIntence)
                        End If
                    End With

                    ' End 'MOD 2011/02/28 UFD
                Next
                '2009/02/04 Update End Commonspec
            End If

            ' A change in the prefix, subject or suffix lists does not set bScanChanged here. It
            ' is set later, when the kept list's Info nodes show up in the serialized XML.
            If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                .PrefixSettingList = Nothing
            End If

            If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                .SubjectSettingList = Nothing
            End If

            If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                .SuffixSettingList = Nothing
            End If

            ' ScanDefault has no ArraySize step later on, so a difference in it must set the flag
            ' here.
            If .ScanDefault.Equals(oldScan.ScanDefault) Then
                .ScanDefault = Nothing
            Else
                bScanChanged = True
            End If

            ' The searchable-PDF language list is always dropped from the abbreviated message.
            .SearchablePdfLanguageList = Nothing

        End With

        serializedSettings = CXmlSerializeUtility.GetSerializedXml(tmpScan, GetType(DataObjectV74.Device.AdminSetting.Permanent.CScan), MessageNamespace)

        ' Begin 'MOD 2011/02/28 UFD
        'Replace back Serialize Scan to XML.
        serializedSettings = serializedSettings.Replace(sIntence, vbCrLf)

        Dim xmlDoc As New XmlDocument
        ' PreserveWhitespace keeps the restored CRLFs in Content from being lost when the document
        ' is loaded and re-read.
        xmlDoc.PreserveWhitespace = True
        xmlDoc.LoadXml(serializedSettings)



        Dim namespaceMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Try
            ' Each of the four record kinds follows the same steps: if any node exists, an
            ' ArraySize with the count goes first under the first node's parent, and the scan
            ' counts as changed. For example, three ContentInfo nodes give ArraySize 3.
            nodeList = xmlDoc.SelectNodes("//ContentInfo")
            If nodeList.Count > 0 Then
                arrayItemMotherNode = nodeList(0).ParentNode
                arraySizeElement = xmlDoc.CreateElement("ArraySize")
                arraySizeElement.InnerText = nodeList.Count.ToString
                arrayItemMotherNode.InsertBefore(arraySizeElement, arrayItemMotherNode.FirstChild)
                bScanChanged = True
            End If

            nodeList = xmlDoc.SelectNodes("//SubjectInfo")
            If nodeList.Count > 0 Then
                arrayItemMotherNode = nodeList(0).ParentNode
                arraySizeElement = xmlDoc.CreateElement("ArraySize")
                arraySizeElement.InnerText = nodeList.Count.ToString
                arrayItemMotherNode.InsertBefore(arraySizeElement, arrayItemMotherNode.FirstChild)
                bScanChanged = True
            End If

            nodeList = xmlDoc.SelectNodes("//PrefixInfo")
            If nodeList.Count > 0 Then
                arrayItemMotherNode = nodeList(0).ParentNode
                arraySizeElement = xmlDoc.CreateElement("ArraySize")
                arraySizeElement.InnerText = nodeList.Count.ToString
                arrayItemMotherNode.InsertBefore(arraySizeElement, arrayItemMotherNode.FirstChild)
                bScanChanged = True
            End If

            nodeList = xmlDoc.SelectNodes("//SuffixInfo")
            If nodeList.Count > 0 Then
                arrayItemMotherNode = nodeList(0).ParentNode
                arraySizeElement = xmlDoc.CreateElement("ArraySize")
                arraySizeElement.InnerText = nodeList.Count.ToString
                arrayItemMotherNode.InsertBefore(arraySizeElement, arrayItemMotherNode.FirstChild)
                bScanChanged = True
            End If

            ' PrefixSuffixDefaultNo is never cleared on the copy, so it is always serialized. Here
            ' it only decides whether the message is sent at all.
            If Not Scan.PrefixSuffixDefaultNo.Equals(oldScan.PrefixSuffixDefaultNo) Then
                bScanChanged = True
            End If

            If bScanChanged Then
                ' Rebuilds a bare Scan element around the inner XML, so any attributes or
                ' namespace declarations on the serialized root are left out.
                serializedSettings = "<Scan>" & xmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                serializedSettings = System.Text.RegularExpressions.Regex.Replace(serializedSettings, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
            Else
                ' Nothing counted as changed, so the caller gets an empty string instead of an
                ' empty Scan element.
                serializedSettings = ""
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, after
            ' Finally has run.
            Throw
        Finally
            xmlDoc = Nothing
            nodeList = Nothing
            arrayItemMotherNode = Nothing
            arraySizeElement = Nothing
            tmpScan = Nothing
        End Try

        ' The value returned is either the rewritten Scan fragment or an empty string.
        Return serializedSettings
    End Function

#End Region

End Class
End Namespace
