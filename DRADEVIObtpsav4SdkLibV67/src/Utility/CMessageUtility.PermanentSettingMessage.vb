' Builds XML message fragments for device settings by appending tags to a StringBuilder and
' returning the text. The settings covered are contact details, scan settings, weekly timer, TSI
' routing, working days and common paper handling. Free-text values go through ToSafeHtml, while
' values from fixed settings are formatted as they stand. GetPermanentSettingTsiMessage delegates
' each entry to GetTsiSettingMessage, so both share one Tsi element layout.
' GetPermanentSettingAbbrScanMessage works differently: it serializes a trimmed copy of the scan
' settings compared against an older copy, then post-edits the XML. It returns an empty string
' when nothing it tracks has changed.
#Region "Imports"

Imports System.Web
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility

Imports Device = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports Permanent = DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports User = DRADEVIO.bt.psa.v4.DataObjectV67.User
Imports Group = DRADEVIO.bt.psa.v4.DataObjectV67.Group
Imports Card = DRADEVIO.bt.psa.v4.DataObjectV67.Card
Imports Policy = DRADEVIO.bt.psa.v4.DataObjectV67.Policy
Imports Site = DRADEVIO.bt.psa.v4.DataObjectV67.Site
Imports Commons = DRADEVIO.bt.psa.v4.DataObjectV67.Commons
Imports Job = DRADEVIO.bt.psa.v4.DataObjectV67.Job
Imports JC = DRADEVIO.bt.psa.v4.DataObjectV67.JobConstant
Imports OC = DRADEVIO.bt.psa.v4.DataObjectV67.OCSConstant
Imports Program = DRADEVIO.bt.psa.v4.DataObjectV67.Program

#End Region

Namespace Utility

    ''' <summary>
    '''	Provides CMessageUtility class.
    ''' </summary>
    ''' <remarks>
    '''	CMessageUtility includes the static method that generates the message from information object.
    ''' </remarks>
    Partial Public Class CMessageUtility

#Region "Public Function"

#Region "Device Information - General"

        ''' <summary>
        ''' Writes a System fragment holding a GeneralContact block and a UserContact block, in that
        ''' fixed order. Every value is read from DeviceGeneralInfo without null checks on
        ''' GeneralContact or UserContanct, so the caller must supply both sub-objects.
        ''' </summary>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<System>")

            'General Contact
            sb.Append("<GeneralContact>")
            ' Contact texts and URLs are escaped with ToSafeHtml so that characters such as < or &
            ' in a site name or link cannot break the surrounding tags.
            sb.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            sb.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            sb.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            sb.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            sb.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            sb.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            sb.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            sb.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            sb.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            sb.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            sb.Append("</GeneralContact>")

            'User Contact
            sb.Append("<UserContact>")
            sb.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            sb.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            ' InternalNumber is formatted straight into the tag, without ToSafeHtml, unlike the
            ' other user contact fields.
            sb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
            sb.Append("</UserContact>")

            sb.Append("</System>")

            Return sb.ToString()
        End Function

#End Region

#Region "Permanent Setting - Scan"

        ''' <summary>
        ''' Writes the full Scan fragment in a fixed element order.
        ''' Scan.ScanFunction.RealTwainDefault, ScanToUsb, ScanFileNameSetting and
        ''' SearchablePdfFileNameCreate must all be set, because each is dereferenced
        ''' unconditionally.
        ''' </summary>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As Permanent.CScan, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<Scan>")
            ''Add:(1.5.2)
            sb.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            ''Add end:(1.5.2)

            sb.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            ' Compression and PDF options are written through String.Format, so each appears as
            ' its property's ToString text with no escaping.
            sb.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            sb.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            sb.Append(String.Format("<PrefixSuffixDefaultNo>{0}</PrefixSuffixDefaultNo>", Scan.PrefixSuffixDefaultNo))
            sb.Append(String.Format("<CompactPDFOperationSetting>{0}</CompactPDFOperationSetting>", Scan.CompactPDFOperationSetting))
            sb.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))

            '===================================================================================
            'Mod Start(F3623) 2011.0316
            '===================================================================================
            sb.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            '===================================================================================
            'Mod End(F3623) 2011.0316
            '===================================================================================

            '===================================================================================
            'Add Start(F3654) 2011.0324
            '===================================================================================
            sb.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            '===================================================================================
            'Add End(F3654) 2011.0324
            '===================================================================================

            '===================================================================================
            'Add Start(imageWPF) 2012.2.21
            '===================================================================================
            sb.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            '===================================================================================
            'Add End(imageWPF)
            '===================================================================================
            '===================================================================================
            'Add Start(imageWPF) 2012.3.12
            '===================================================================================
            sb.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            '===================================================================================
            'Add End(imageWPF)
            '===================================================================================

            sb.Append("<ScanFileNameSetting>")
            ' FunctionInitial and AddString are always written. The AnyString element that may
            ' follow depends on AddString.
            sb.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            sb.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))

            ''Add: 11/03/23
            If (Scan.ScanFileNameSetting.AddString.Equals("AnyString")) Then
                ' Added only when AddString equals "AnyString" exactly (ordinal, case-sensitive
                ' Equals). If AddString is Nothing, the Equals call above throws rather than
                ' skipping.
                sb.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            'End Add: 11/03/23
            sb.Append("</ScanFileNameSetting>")

            ''Add 2016/07/22
            sb.Append("<SearchablePdfFileNameCreate>")
            ' Enable is always written. MaxLength and FileNameConfirm follow only when IsEnable is
            ' true, so a disabled setting yields just <Enable>.
            sb.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                sb.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                sb.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            sb.Append("</SearchablePdfFileNameCreate>")

            sb.Append("</Scan>")

            Return sb.ToString()
        End Function


#Region "MatrixProv"
        ''#Add 2011-09-02
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As Permanent.CScan, ByVal oldScan As Permanent.CScan, ByVal MessageNamespace As String) As String
            ' Every field below is cleared or rewritten on newScan, the result of Scan.Copy(), and
            ' the later comparisons read the untouched Scan and oldScan.
            Dim newScan As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CScan = Scan.Copy()
            Dim bListCountCHange As Boolean = False
            ' changeString plus a random number and ";" forms a token that stands in for CrLf in
            ' content text during serialization. For example, rand.Next() returning 12345 gives
            ' "#0A0D12345;". The random part makes a clash with text already in the content
            ' unlikely.
            Dim changeString As String = "#0A0D"
            ' Ticks Mod Integer.MaxValue keeps the seed inside the Int32 range, so Convert.ToInt32
            ' cannot overflow.
            Dim rand As New Random(System.Convert.ToInt32(DateTime.Now.Ticks Mod Integer.MaxValue))
            Dim oldRandString As String = changeString + rand.Next().ToString() + ";"
            With newScan
                ' These members are cleared on every call, whereas the lists and ScanDefault below
                ' are cleared only when they equal oldScan's.
                .CompactPdfQuality = Nothing
                .CompactPDFOperationSetting = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing
                ' When the content list equals oldScan's, it is dropped. Otherwise it stays, with
                ' its line breaks swapped for the token.
                If (.ContentSettingList.Equals(oldScan.ContentSettingList)) Then
                    .ContentSettingList = Nothing
                Else

                    ' Walks every content entry by index so that the Content text can be rewritten
                    ' in place.
                    For i As Integer = 0 To .ContentSettingList.Count - 1
                        ' Skips entries whose Content is Nothing or empty, and entries with no
                        ' CrLf. InStr is 1-based and returns 0 when CrLf is absent.
                        If (.ContentSettingList.Item(i).Content IsNot Nothing AndAlso _
                        .ContentSettingList.Item(i).Content.Length > 0 AndAlso _
                             InStr(.ContentSettingList.Item(i).Content, ControlChars.CrLf) > 0) Then


                            Dim newContent As String = .ContentSettingList.Item(i).Content

                            ' For example, "A" & CrLf & "B" becomes "A#0A0D12345;B". The Replace
                            ' after serialization turns it back.
                            .ContentSettingList.Item(i).Content = newContent.Replace(ControlChars.CrLf, oldRandString)

                        End If
                    Next
                End If


                ' The prefix, subject and suffix lists are dropped when equal to oldScan's. Any
                ' that remain are detected and counted later through their Info elements.
                If (.PrefixSettingList.Equals(oldScan.PrefixSettingList)) Then
                    .PrefixSettingList = Nothing
                End If

                If (.SubjectSettingList.Equals(oldScan.SubjectSettingList)) Then
                    .SubjectSettingList = Nothing
                End If

                If (.SuffixSettingList.Equals(oldScan.SuffixSettingList)) Then
                    .SuffixSettingList = Nothing
                End If

                ' A changed ScanDefault gets no ArraySize node below, so the change flag has to be
                ' set here or a ScanDefault-only change would yield an empty result.
                If (.ScanDefault.Equals(oldScan.ScanDefault)) Then
                    .ScanDefault = Nothing
                Else
                    bListCountCHange = True
                End If
                ' The searchable PDF language list is cleared on every call, whatever its value.
                .SearchablePdfLanguageList = Nothing

            End With

            ' Serializes the trimmed copy under MessageNamespace. Everything after this works on
            ' the XML text rather than on the object.
            Dim strSignificanceScanSettingMessage As String = CXmlSerializeUtility.GetSerializedXml(newScan, GetType(Permanent.CScan), MessageNamespace)

            ' Restores the real CrLf for every token inserted above, before the text is parsed.
            strSignificanceScanSettingMessage = strSignificanceScanSettingMessage.Replace(oldRandString, ControlChars.CrLf)
            Dim scanNode As XmlNode = Nothing
            Dim itemCountNode As XmlElement = Nothing
            Dim significanceList As XmlNodeList = Nothing
            Dim xmlSigDoc As XmlDocument = New XmlDocument()
            ' Keeps the restored line breaks and other whitespace in node text, so they survive
            ' when InnerXml is read back for the result.
            xmlSigDoc.PreserveWhitespace = True
            ' LoadXml sits outside the Try; serialized text that fails to parse throws to the
            ' caller, as errors inside the Try do.
            xmlSigDoc.LoadXml(strSignificanceScanSettingMessage)
            Dim xmlSigNsm As XmlNamespaceManager = New XmlNamespaceManager(xmlSigDoc.NameTable)
            xmlSigNsm.AddNamespace("m", MessageNamespace)


            Try
                ' Each of the four blocks counts every matching element in the whole document. It
                ' then inserts an ArraySize element as the first child of the first match's
                ' parent. For example, three ContentInfo elements under one list give
                ' <ArraySize>3</ArraySize> ahead of them. Any match also marks the message as
                ' changed.
                significanceList = xmlSigDoc.SelectNodes("//ContentInfo")
                If significanceList.Count > 0 Then
                    scanNode = significanceList(0).ParentNode
                    itemCountNode = xmlSigDoc.CreateElement("ArraySize")
                    Dim aaa As XmlElement = itemCountNode
                    aaa.InnerText = significanceList.Count.ToString()
                    scanNode.InsertBefore(itemCountNode, scanNode.FirstChild)
                    bListCountCHange = True
                End If
                ' Same counting and ArraySize insertion for SubjectInfo elements.
                significanceList = xmlSigDoc.SelectNodes("//SubjectInfo")
                If significanceList.Count > 0 Then
                    scanNode = significanceList(0).ParentNode
                    itemCountNode = xmlSigDoc.CreateElement("ArraySize")
                    Dim aaa As XmlElement = itemCountNode
                    aaa.InnerText = significanceList.Count.ToString()
                    scanNode.InsertBefore(itemCountNode, scanNode.FirstChild)
                    bListCountCHange = True
                End If
                ' Same counting and ArraySize insertion for PrefixInfo elements.
                significanceList = xmlSigDoc.SelectNodes("//PrefixInfo")
                If significanceList.Count > 0 Then
                    scanNode = significanceList(0).ParentNode
                    itemCountNode = xmlSigDoc.CreateElement("ArraySize")
                    Dim aaa As XmlElement = itemCountNode
                    aaa.InnerText = significanceList.Count.ToString()
                    scanNode.InsertBefore(itemCountNode, scanNode.FirstChild)
                    bListCountCHange = True
                End If
                ' Same counting and ArraySize insertion for SuffixInfo elements.
                significanceList = xmlSigDoc.SelectNodes("//SuffixInfo")
                If significanceList.Count > 0 Then
                    scanNode = significanceList(0).ParentNode
                    itemCountNode = xmlSigDoc.CreateElement("ArraySize")
                    Dim aaa As XmlElement = itemCountNode
                    aaa.InnerText = significanceList.Count.ToString()
                    scanNode.InsertBefore(itemCountNode, scanNode.FirstChild)
                    bListCountCHange = True
                End If




                ' PrefixSuffixDefaultNo is never cleared on the copy, so it is compared directly
                ' between Scan and oldScan. A difference alone is enough to produce a message.
                If Not (Scan.PrefixSuffixDefaultNo.Equals(oldScan.PrefixSuffixDefaultNo)) Then
                    bListCountCHange = True
                End If
                If bListCountCHange Then
                    ' Keeps only the inner XML of the first Scan element inside a bare <Scan>
                    ' wrapper, so attributes on the serialized root are left out. The regex then
                    ' turns, for example, <ContentSettingList> into <ContentInfoList>.
                    strSignificanceScanSettingMessage = "<Scan>" + xmlSigDoc.SelectSingleNode("//Scan").InnerXml + "</Scan>"
                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    strSignificanceScanSettingMessage = System.Text.RegularExpressions.Regex.Replace(strSignificanceScanSettingMessage, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    ' No tracked change gives an empty string rather than an empty Scan element.
                    strSignificanceScanSettingMessage = ""
                End If

            Catch ex As Exception
                ' Errors are rethrown unchanged. The Finally block only clears local references
                ' and does not alter the outcome.
                Throw
            Finally
                xmlSigDoc = Nothing
                significanceList = Nothing
                xmlSigNsm = Nothing
                scanNode = Nothing
                itemCountNode = Nothing
                newScan = Nothing
            End Try

            ' Holds either the rewritten Scan fragment or "" from the branch above.
            Return strSignificanceScanSettingMessage
        End Function
#End Region


#End Region

#Region "Permanent Setting - Weekly Timer"

        ''' <summary>
        ''' Writes the WeeklyTimer fragment. Only timer entries flagged with IsEditFlag are written.
        ''' LunchTime, OverTime and LearningSetting are always written, even when the timer itself
        ''' is disabled.
        ''' </summary>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String
            Dim ArraySize As Integer = 0
            Dim WeeklyTimerSetting As Permanent.Parameter.CWeeklyTimerSetting

            Dim sb As New StringBuilder
            sb.Append("<WeeklyTimer>")
            ' Enable values are lowercased, so "True" becomes "true". A Nothing Enable throws from
            ' ToLower.
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
            If (WeeklyTimer.IsEnable = True) Then
                ' OffPowerMode is emitted only when the timer is enabled.
                sb.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
            End If
            ' A first pass counts the edited entries, so that ArraySize can be written before the
            ' entries themselves. Both loops must test the same condition or the count will not
            ' match the elements. For example, 7 entries with 2 edited give
            ' <ArraySize>2</ArraySize> and two WeeklyTimerSetting elements.
            For Each WeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
                If (WeeklyTimerSetting.IsEditFlag = True) Then
                    ArraySize += 1
                End If
            Next
            sb.Append("<WeeklyTimerSettingList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", ArraySize))

            For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1 Step 1
                WeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList.Item(i)

                If (WeeklyTimerSetting.IsEditFlag = True) Then
                    sb.Append("<WeeklyTimerSetting>")
                    ' Each written entry carries its Week value and its on and off times, split
                    ' into Hour and Minute elements.
                    sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimerSetting.Enable.ToLower()))
                    sb.Append(String.Format("<Week>{0}</Week>", WeeklyTimerSetting.Week))
                    sb.Append("<OnTime>")
                    sb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimerSetting.OnTime.Hour))
                    sb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimerSetting.OnTime.Minute))
                    sb.Append("</OnTime>")
                    sb.Append("<OffTime>")
                    sb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimerSetting.OffTime.Hour))
                    sb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimerSetting.OffTime.Minute))
                    sb.Append("</OffTime>")
                    sb.Append("</WeeklyTimerSetting>")
                End If
            Next

            sb.Append("</WeeklyTimerSettingList>")

            sb.Append("<LunchTime>")
            ' The lunch time block has the same OnTime/OffTime layout as a timer entry, with no
            ' edit filter.
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower()))
            sb.Append("<OnTime>")
            sb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            sb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            sb.Append("</OnTime>")
            sb.Append("<OffTime>")
            sb.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            sb.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            sb.Append("</OffTime>")
            sb.Append("</LunchTime>")

            sb.Append("<OverTime>")
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower()))
            ' The overtime password is free text, so it is escaped like the contact fields.
            sb.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            sb.Append("</OverTime>")

            sb.Append("<LearningSetting>")
            ' LearningSetting.Enable is written as is, not lowercased like the other Enable values
            ' in this method.
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
            sb.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                ' UsageDataClear appears only when IsUsageDataClear is true. Otherwise the element
                ' is omitted entirely.
                sb.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
            End If
            sb.Append("</LearningSetting>")

            sb.Append("</WeeklyTimer>")

            Return sb.ToString()
        End Function

#End Region

#Region "Permanent Setting - Tsi"

        ''' <summary>
        ''' Writes the TsiConfiguration fragment with every entry of TsiList. ArraySize is the full
        ''' Count, since no entry is filtered.
        ''' </summary>
        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<TsiConfiguration>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
            sb.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))

            sb.Append("<TsiList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))

            Dim TsiSetting As Permanent.Parameter.CTsiSetting
            For Each TsiSetting In Tsi.TsiList
                ' Each entry's XML comes from GetTsiSettingMessage, so a layout change there
                ' applies here too.
                sb.Append(GetTsiSettingMessage(TsiSetting, MessageNamespace))
            Next

            sb.Append("</TsiList>")
            sb.Append("</TsiConfiguration>")

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Builds one Tsi element. Index and Destination are always present, and the remaining
        ''' elements depend on the destination checks.
        ''' </summary>
        Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<Tsi>")
            sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            ' TsiInfo is written for any destination other than none, and escaped because it is
            ' free text.
            If (TsiSetting.IsDestinationNone() = False) Then
                sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
            End If

            ' At most one of AbbrNo, GroupAbbrNo or BoxNo is written, and the first true check
            ' wins. A destination matching none of the three gets no number element.
            If (TsiSetting.IsDestinationAbbr() = True) Then
                sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf (TsiSetting.IsDestinationGroupAbbr() = True) Then
                sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf (TsiSetting.IsDestinationBox() = True) Then
                sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            sb.Append("</Tsi>")

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Repeats the Tsi layout of GetTsiSettingMessage for a single entry, nested in
        ''' TsiConfiguration and TsiConfiguration2 with no ArraySize. A layout change must be made
        ''' in both methods to keep them alike.
        ''' </summary>
        Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<TsiConfiguration>")
            sb.Append("<TsiConfiguration2>")
            sb.Append("<Tsi>")
            sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            If (TsiSetting.IsDestinationNone() = False) Then
                sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
            End If

            If (TsiSetting.IsDestinationAbbr() = True) Then
                sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf (TsiSetting.IsDestinationGroupAbbr() = True) Then
                sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf (TsiSetting.IsDestinationBox() = True) Then
                sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            sb.Append("</Tsi>")
            sb.Append("</TsiConfiguration2>")
            sb.Append("</TsiConfiguration>")

            Return sb.ToString()
        End Function

#End Region

#Region "Permanent Setting - Working Day List"

        ''' <summary>
        ''' Writes every working day with ArraySize equal to the collection Count. Day is formatted
        ''' as is and Enable is lowercased. An empty collection yields
        ''' &lt;ArraySize&gt;0&lt;/ArraySize&gt; and no WorkingDay elements.
        ''' </summary>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<WorkingDaySettingList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

            Dim WorkingDay As Permanent.Parameter.CWorkingDay
            For Each WorkingDay In WorkingDaySettingCollection
                sb.Append("<WorkingDay>")
                sb.Append(String.Format("<Day>{0}</Day>", WorkingDay.Day))
                sb.Append(String.Format("<Enable>{0}</Enable>", WorkingDay.Enable.ToLower()))
                sb.Append("</WorkingDay>")
            Next

            sb.Append("</WorkingDaySettingList>")

            Return sb.ToString()
        End Function

#End Region

#Region "Permanent Setting - Common Paper Handling"

        ''' <summary>
        ''' Writes a single escaped ManualTrayPCPrintOverwrite value inside CommonPaperHandling.
        ''' </summary>
        Public Shared Function GetPermanentSettingCommonPaperHandlingMessage(ByVal CommonPaperHandling As Permanent.CCommonPaperHandling, ByVal MessageNamespace As String) As String
            Dim sb As New StringBuilder

            sb.Append("<CommonPaperHandling>")
            sb.Append(String.Format("<ManualTrayPCPrintOverwrite>{0}</ManualTrayPCPrintOverwrite>", ToSafeHtml(CommonPaperHandling.ManualTrayPCPrintOverwrite)))
            sb.Append("</CommonPaperHandling>")

            Return sb.ToString()
        End Function

#End Region

#End Region

    End Class
End Namespace
