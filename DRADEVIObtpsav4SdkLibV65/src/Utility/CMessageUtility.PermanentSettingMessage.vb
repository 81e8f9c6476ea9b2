' Builds hand-written XML fragments for the device's permanent admin settings and its system
' contact information, with each shared function returning one fragment string that has no XML
' declaration. Free-text values go through ToSafeHtml before insertion, while flags, modes and
' numbers are formatted directly. Repeated items are preceded by an ArraySize element that holds
' the number of entries actually written, and GetPermanentSettingTsiMessage hands each entry to
' GetTsiSettingMessage. GetPermanentSettingAbbrScanMessage works differently: it compares against
' a previous CScan, serializes only the changed parts through CXmlSerializeUtility, then reshapes
' the result with XmlDocument and a regular expression.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports System.Collections.Generic

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Message (USB SYSTEM-Device information"

        ''' <summary>
        ''' Get system message from system detail information.
        ''' </summary>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As V65.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal MessageNamespace As String) As String

            ' Output nests GeneralContact and UserContact inside one System element and writes
            ' every field in a fixed order, whatever its value.
            Dim sb As Text.StringBuilder = New Text.StringBuilder

            sb.Append("<System>")

            sb.Append("<GeneralContact>")

            ' Contact values are free text that may hold characters such as < or &, so each passes
            ' through ToSafeHtml and cannot end up as raw markup inside the fragment.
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

            sb.Append("<UserContact>")

            sb.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            sb.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            sb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", ToSafeHtml(DeviceGeneralInfo.UserContanct.InternalNumber)))

            sb.Append("</UserContact>")

            sb.Append("</System>")

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Writes the full scan block with no comparison against earlier values; apart from the
        ''' file-name AnyString, values are inserted without escaping.
        ''' </summary>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As V65.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder

            sb.Append("<Scan>")

            ' PanelLockTimeOut is wrapped in its Function and RealTwainDefault elements in a
            ' single append, so the nesting matches the settings object's own path to that value.
            sb.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))

            ' String.Format writes each of these values in its ToString form, whatever its type.
            sb.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            sb.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            sb.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            sb.Append(String.Format("<CompactPDFOperationSetting>{0}</CompactPDFOperationSetting>", Scan.CompactPDFOperationSetting))

            sb.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))

            sb.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            sb.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            sb.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            sb.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))

            sb.Append("<ScanFileNameSetting>")
            sb.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            sb.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' AnyString is written only when AddString is exactly "AnyString" under case-sensitive
            ' String.Equals, and is left out for any other mode; AddString must not be Nothing
            ' here, or the Equals call throws.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                sb.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            sb.Append("</ScanFileNameSetting>")

            ' SearchablePdfFileNameCreate
            sb.Append("<SearchablePdfFileNameCreate>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            ' MaxLength and FileNameConfirm follow only when IsEnable is true, while Enable itself
            ' is always written so the disabled state is still sent.
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                sb.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                sb.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            sb.Append("</SearchablePdfFileNameCreate>")

            sb.Append("</Scan>")

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Returns only the scan parts that differ from oldScan, reshaped with ArraySize elements
        ''' and Info-style tag names, or an empty string when neither ScanDefault changed nor any
        ''' array element was found.
        ''' </summary>
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As V65.Device.AdminSetting.Permanent.CScan, ByVal oldScan As V65.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
            ' All clearing and rewriting below is done on the object returned by Copy(), not on
            ' Scan itself.
            Dim ValueCopy As V65.Device.AdminSetting.Permanent.CScan = Scan.Copy()
            ' Set to True when ScanDefault changed or when any ArraySize element is inserted, and
            ' it decides whether a message is returned at all.
            Dim isUpdateArraySize As Boolean = False

            ' CRDCMPCTL-1010 (#0A0D -> \r\n) 2016/02/17(S)
            Dim now As DateTime = DateTime.Now
            ' Ticks is non-negative, so the remainder lies between 0 and 2147483646 and always
            ' fits an Int32, which keeps the conversion from overflowing.
            Dim rnd As New Random(Convert.ToInt32(now.Ticks Mod 2147483647))       ' avoid minus value
            ' The marker is "#0A0D" followed by a random number and ";", and it stands in for each
            ' CR LF pair in content text during serialization. The random part makes it unlikely
            ' that real content already holds the same text, which would otherwise be turned into
            ' a line break at the end.
            Dim changeCrLf As String = "#0A0D" + rnd.Next.ToString() + ";"
            With ValueCopy
                ' These fields are never part of the abbreviated message, whatever their values.
                .CompactPdfQuality = Nothing
                .CompactPDFOperationSetting = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing
                ' Each list stays on the copy only when it differs from oldScan's list; equal
                ' lists are set to Nothing, so only changed lists are left for serialization.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    ' Only a changed content list gets its CR LF pairs swapped for the marker;
                    ' entries whose Content is Nothing or empty are skipped.
                    For i As Integer = 0 To .ContentSettingList.Count - 1
                        If .ContentSettingList(i).Content IsNot Nothing AndAlso .ContentSettingList(i).Content.Length > 0 Then
                            If InStr(.ContentSettingList(i).Content, Chr(13) & Chr(10)) > 0 Then
                                ' Replace works on the whole string, so every CR LF pair in the
                                ' entry is swapped, not only the first one that InStr found.
                                .ContentSettingList(i).Content = .ContentSettingList(i).Content.Replace((Chr(13) & Chr(10)), changeCrLf)
                            End If
                        End If
                    Next
                End If
                ' Prefix, subject and suffix lists use the same changed-or-cleared rule but get no
                ' CR LF marker treatment.
                If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                    .PrefixSettingList = Nothing
                End If
                If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                    .SubjectSettingList = Nothing
                End If
                If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                    .SuffixSettingList = Nothing
                End If
                ' A changed ScanDefault forces a non-empty result even if no array elements are
                ' found later.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    isUpdateArraySize = True
                End If

                ' 2018/02/26 support Scan search settings (S)
                .SearchablePdfLanguageList = Nothing
                ' 2018/02/26 support Scan search settings (E)
            End With

            ' Serializes the reduced copy under MessageNamespace, then turns each marker back into
            ' vbCrLf before the text is parsed, so content line breaks come back as real CR LF
            ' characters.
            Dim strMessage As String = CXmlSerializeUtility.GetSerializedXml(ValueCopy, GetType(V65.Device.AdminSetting.Permanent.CScan), MessageNamespace)
            strMessage = strMessage.Replace(changeCrLf, vbCrLf)
            ' CRDCMPCTL-1010 (#0A0D -> \r\n) 2016/02/17(E)

            ' CRDCHTML-844 (Support Scan search settings) 2018/03/08 (S)
            'if there are any item which is modified, and it belongs javascript array 
            'we need to modify Array length as same as xml arrays length

            Dim doc As Xml.XmlDocument = New Xml.XmlDocument()
            ' SHRDCCM-409 2020.07.26 START
            doc.PreserveWhitespace = True
            ' SHRDCCM-409 2020.07.26 END
            doc.LoadXml(strMessage)
            Dim nsmgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim list As Xml.XmlNodeList = Nothing
            Dim parentNode As Xml.XmlNode = Nothing
            Dim newNode As Xml.XmlElement = Nothing
            ' LoadXml runs before this Try, so a parse error reaches the caller, as does any error
            ' raised inside the Try.
            Try
                ' SetArraySize
                list = doc.SelectNodes("//ContentInfo")
                ' Each array block gets its ArraySize as the first child of the parent of the
                ' first match, and the count covers matches anywhere in the document. For example,
                ' three ContentInfo elements produce <ArraySize>3</ArraySize> placed ahead of
                ' them.
                If list.Count > 0 Then
                    parentNode = list(0).ParentNode
                    newNode = doc.CreateElement("ArraySize")
                    newNode.InnerText = list.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    isUpdateArraySize = True
                End If
                ' The same insertion repeats for SubjectInfo, PrefixInfo and SuffixInfo, each on
                ' its own, so any mix of these blocks may gain an ArraySize.
                list = doc.SelectNodes("//SubjectInfo")
                If list.Count > 0 Then
                    parentNode = list(0).ParentNode
                    newNode = doc.CreateElement("ArraySize")
                    newNode.InnerText = list.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    isUpdateArraySize = True
                End If
                list = doc.SelectNodes("//PrefixInfo")
                If list.Count > 0 Then
                    parentNode = list(0).ParentNode
                    newNode = doc.CreateElement("ArraySize")
                    newNode.InnerText = list.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    isUpdateArraySize = True
                End If
                list = doc.SelectNodes("//SuffixInfo")
                If list.Count > 0 Then
                    parentNode = list(0).ParentNode
                    newNode = doc.CreateElement("ArraySize")
                    newNode.InnerText = list.Count.ToString()
                    parentNode.InsertBefore(newNode, parentNode.FirstChild)
                    isUpdateArraySize = True
                End If

                ' When ScanDefault is unchanged and no array items were found, nothing is to be
                ' sent and the result is an empty string.
                If isUpdateArraySize Then
                    ' Only the inner XML of the first Scan element is kept and rewrapped in a
                    ' plain <Scan> tag, which drops the root's own attributes. After the rename
                    ' below, for example, <ContentSettingList> becomes <ContentInfoList>.
                    strMessage = "<Scan>" + doc.SelectSingleNode("//Scan").InnerXml + "</Scan>"
                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    strMessage = System.Text.RegularExpressions.Regex.Replace(strMessage, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    strMessage = ""
                End If

            Catch ex As Exception
                ' The exception goes on to the caller unchanged, and the Finally block runs as it
                ' leaves.
                Throw
            Finally
                ' These assignments only drop references; strMessage is not touched, so the value
                ' built in Try is the one returned.
                doc = Nothing
                list = Nothing
                nsmgr = Nothing
                parentNode = Nothing
                newNode = Nothing
                ValueCopy = Nothing
            End Try
            ' CRDCHTML-844 (Support Scan search settings) 2018/03/08 (E)
            Return strMessage        ' CRDCHTML-844 2018/03/08

        End Function

        ''' <summary>
        ''' Writes the weekly power timer block. OffPowerMode appears only when the timer is
        ''' enabled, and only entries flagged as edited are sent.
        ''' </summary>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As V65.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder
            Dim editCount As Integer = 0

            sb.Append("<WeeklyTimer>")

            ' Enable strings are lower-cased, so "True" goes out as "true"; LearningSetting.Enable
            ' further down is written without this conversion.
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))

            If WeeklyTimer.IsEnable Then
                sb.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
            End If

            ' This first pass counts the edited entries, so that ArraySize, written before the
            ' items, equals the number of WeeklyTimerSetting elements the second pass writes. For
            ' example, seven entries with two flagged give <ArraySize>2</ArraySize> and two
            ' elements, and no flagged entries give 0 and an empty list.
            For Each setting As V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
                If setting.IsEditFlag Then
                    editCount += 1
                End If
            Next

            ' SHRDCCM-320 2019/11/19 Modify Start
            sb.Append("<WeeklyTimerSettingList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", editCount))

            For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                Dim setting As V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(i)
                If setting.IsEditFlag Then
                    sb.Append("<WeeklyTimerSetting>")
                    sb.Append(String.Format("<Enable>{0}</Enable>", setting.Enable.ToLower))
                    sb.Append(String.Format("<Week>{0}</Week>", setting.Week))
                    sb.Append("<OnTime>")
                    sb.Append(String.Format("<Hour>{0}</Hour>", setting.OnTime.Hour))
                    sb.Append(String.Format("<Minute>{0}</Minute>", setting.OnTime.Minute))
                    sb.Append("</OnTime>")
                    sb.Append("<OffTime>")
                    sb.Append(String.Format("<Hour>{0}</Hour>", setting.OffTime.Hour))
                    sb.Append(String.Format("<Minute>{0}</Minute>", setting.OffTime.Minute))
                    sb.Append("</OffTime>")
                    sb.Append("</WeeklyTimerSetting>")
                End If
            Next
            sb.Append("</WeeklyTimerSettingList>")
            ' SHRDCCM-320 2019/11/19 Modify End

            sb.Append("<LunchTime>")
            ' LunchTime, OverTime and LearningSetting are written whether or not the weekly timer
            ' itself is enabled.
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

            sb.Append("<OverTime>")
            ' The OverTime password is free text, so unlike the timer values it passes through
            ' ToSafeHtml.
            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
            ' SHRDCCM-670 2020.01.31 START
            sb.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            ' SHRDCCM-670 2020.01.31 END
            sb.Append("</OverTime>")

            sb.Append("<LearningSetting>")

            sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
            sb.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            ' UsageDataClear is included only when IsUsageDataClear is set; otherwise the element
            ' is left out.
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                sb.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
            End If

            sb.Append("</LearningSetting>")

            sb.Append("</WeeklyTimer>")
            Return sb.ToString
        End Function

        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As V65.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder

            sb.Append("<TsiConfiguration>")
            ' CRDCMUI-445 2017/04/28 Support Start
            sb.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
            ' CRDCMUI-445 2017/04/28 Support End
            sb.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
            sb.Append("<TsiList>")

            ' ArraySize is the full TsiList count because every entry is written, each one built
            ' by GetTsiSettingMessage.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))

            For Each setting As V65.Device.AdminSetting.Permanent.Parameter.CTsiSetting In Tsi.TsiList
                sb.Append(GetTsiSettingMessage(setting, MessageNamespace))
            Next

            sb.Append("</TsiList>")

            sb.Append("</TsiConfiguration>")

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Builds one Tsi element. TsiInfo is left out for the None destination, and at most one of
        ''' AbbrNo, GroupAbbrNo or BoxNo follows, chosen by the first destination check that
        ''' matches; any other destination kind adds none of them.
        ''' </summary>
        Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As V65.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder

            sb.Append("<Tsi>")

            sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            If Not TsiSetting.IsDestinationNone Then
                sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
            End If

            If TsiSetting.IsDestinationAbbr Then
                sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            sb.Append("</Tsi>")

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Produces the same Tsi body as GetTsiSettingMessage, but wrapped in TsiConfiguration and
        ''' TsiConfiguration2 as a complete message for a single entry, with no ArraySize. A change
        ''' to the Tsi layout has to be made in both functions to keep them alike.
        ''' </summary>
        Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As V65.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder
            sb.Append("<TsiConfiguration>")
            sb.Append("<TsiConfiguration2>")

            sb.Append("<Tsi>")

            sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            If Not TsiSetting.IsDestinationNone Then
                sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))
            End If

            If TsiSetting.IsDestinationAbbr Then
                sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If

            sb.Append("</Tsi>")

            sb.Append("</TsiConfiguration2>")
            sb.Append("</TsiConfiguration>")
            Return sb.ToString
        End Function
        ''' <summary>
        ''' Writes every working day, with ArraySize equal to the collection count; each Enable is
        ''' lower-cased in the same way as the timer flags.
        ''' </summary>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As V65.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String

            Dim sb As Text.StringBuilder = New Text.StringBuilder

            sb.Append("<WorkingDaySettingList>")
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))
            For Each workingDaySetting As V65.Device.AdminSetting.Permanent.Parameter.CWorkingDay In WorkingDaySettingCollection
                sb.Append("<WorkingDay>")
                sb.Append(String.Format("<Day>{0}</Day>", workingDaySetting.Day))
                sb.Append(String.Format("<Enable>{0}</Enable>", workingDaySetting.Enable.ToLower))
                sb.Append("</WorkingDay>")
            Next
            sb.Append("</WorkingDaySettingList>")

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Produces a block with one field, whose value is passed through ToSafeHtml like the other
        ''' free-text fields.
        ''' </summary>
        Public Shared Function GetPermanentSettingCommonPaperHandlingMessage(ByVal CommonPaperHandling As V65.Device.AdminSetting.Permanent.CCommonPaperHandling, ByVal MessageNamespace As String) As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder

            sb.Append("<CommonPaperHandling>")
            sb.Append(String.Format("<ManualTrayPCPrintOverwrite>{0}</ManualTrayPCPrintOverwrite>", ToSafeHtml(CommonPaperHandling.ManualTrayPCPrintOverwrite)))
            sb.Append("</CommonPaperHandling>")

            Return sb.ToString
        End Function

#End Region
    End Class

End Namespace
