' Builds the XML request bodies sent to the device for permanent admin settings, with one shared
' function per settings area appending fixed tag text to a StringBuilder. Free-text strings pass
' through ToSafeHtml before they go between tags, while enumerated, numeric and flag values are
' written as they are. Lists carry an ArraySize element ahead of their items, and optional
' elements appear only when a flag on the data object allows them. The differential Scan function
' instead serializes a pruned copy of the settings, compares it with the previous settings and
' returns an empty string when nothing it checks has changed.
Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter


Namespace Utility
Partial Public Class CMessageUtility

#Region "システム情報"

#Region " GeneralContact情報メッセージの生成 "
    ''' <summary>
    '''  GeneralContact情報のPost/Putメッセージを生成する。
    ''' </summary>
    ''' <param name="DeviceGeneralInfo">GeneralContact情報</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    ''' <returns>GeneralContact情報のPost/Putメッセージ文字列</returns>
    Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As CDeviceGeneralInfo, ByVal MessageNamespace As String) As String
        ' The body always holds both the GeneralContact and UserContact groups, in that fixed
        ' order. DeviceGeneralInfo.GeneralContact and DeviceGeneralInfo.UserContanct are
        ' dereferenced directly, so both must be set or a NullReferenceException results.
        Dim sb As New StringBuilder

        sb.Append("<System>")

        sb.Append("<GeneralContact>")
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
        ' Unlike the other contact fields, InternalNumber goes into the markup without ToSafeHtml,
        ' exactly as its string form.
        sb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", DeviceGeneralInfo.UserContanct.InternalNumber))
        sb.Append("</UserContact>")

        sb.Append("</System>")
        Return sb.ToString()
    End Function
#End Region

#End Region

#Region "Scan"

    ''' <summary>
    ''' Writes the full Scan group. ScanFunction.RealTwainDefault, ScanToUsb, ScanFileNameSetting
    ''' and SearchablePdfFileNameCreate are dereferenced without checks, so each must be non-null.
    ''' </summary>
    Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
        Dim sb As New StringBuilder

        sb.Append("<Scan>")
        ' The panel lock timeout is written three levels deep
        ' (Function/RealTwainDefault/PanelLockTimeOut) by a single format string.
        sb.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
        sb.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
        sb.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
        sb.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
        sb.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
        sb.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
        sb.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
        sb.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
        sb.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
        sb.Append("<ScanFileNameSetting>")
        sb.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
        sb.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
        ' AnyString is emitted only when AddString is exactly the text AnyString, compared with
        ' String.Equals. AddString must therefore not be Nothing, and for any other value the free
        ' text is left out.
        If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
            sb.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
        End If
        sb.Append("</ScanFileNameSetting>")

        sb.Append("<SearchablePdfFileNameCreate>")
        sb.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
        ' MaxLength and FileNameConfirm follow Enable only while IsEnable is true. When it is
        ' false, the group holds just Enable.
        If Scan.SearchablePdfFileNameCreate.IsEnable Then
            sb.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
            sb.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
        End If
        sb.Append("</SearchablePdfFileNameCreate>")
        sb.Append("</Scan>")

        Return sb.ToString()
    End Function

    '[ADD] 2010/01/19 CATチケット_#8020 start
    Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CScan, ByVal oldScan As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String
        ' Builds a differential Scan message. diffFlag becomes true when ScanDefault differs from
        ' oldScan, or when any of the four name lists yields at least one item element after
        ' pruning. Only then is XML returned. Both Scan and oldScan must have their lists and
        ' ScanDefault set, because Equals is called on them directly.
        Dim diffFlag As Boolean = False
        Dim newScan = Scan.Copy()
        Dim retXml As String
        Dim paramXML As XmlDocument

        ' Taking Ticks Mod Int32.MaxValue keeps the seed inside Int32 range, so Convert.ToInt32
        ' does not overflow.
        Dim rdm As New System.Random(Convert.ToInt32(Date.Now.Ticks Mod Int32.MaxValue))
        ' The marker is the fixed prefix, then a random non-negative integer, then a semicolon.
        ' For example, if Next returns 42, the marker is the prefix followed by 42;.
        Dim replace As String = "#0A0D" & rdm.Next.ToString & ";"

        With newScan
            ' These members are set to Nothing on newScan, the object returned by Scan.Copy,
            ' whether or not they changed. Scan itself is not touched here.
            .CompactPdfQuality = Nothing
            .CompressJpeg = Nothing
            .CompressMono = Nothing
            .PrintInSending = Nothing
            .ScanFunction = Nothing
            .ScanToUsb = Nothing

            ' An unchanged content list (by the collection's Equals against oldScan) is cleared. A
            ' changed one is kept whole, and every CRLF in each non-empty Content is swapped for
            ' the marker, so the serializer only sees the marker and the line breaks are put back
            ' in the raw text afterwards.
            If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                .ContentSettingList = Nothing
            Else
                For idx As Integer = 0 To .ContentSettingList.Count - 1
                    With .ContentSettingList(idx)
                        If .Content IsNot Nothing AndAlso Not .Content.Length = 0 Then
                            If InStr(.Content, vbCrLf) > 0 Then
                                .Content = .Content.Replace(vbCrLf, replace)
                            End If
                        End If
                    End With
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

            ' ScanDefault is the one member whose difference alone sets diffFlag at this point.
            ' The lists set it later, and only if they produce item elements.
            If .ScanDefault.Equals(oldScan.ScanDefault) Then
                .ScanDefault = Nothing
            Else
                diffFlag = True
            End If

            .SearchablePdfLanguageList = Nothing
        End With


        ' Serializes the pruned copy, then turns each marker back into CRLF in the text before it
        ' is loaded into an XmlDocument.
        retXml = CXmlSerializeUtility.GetSerializedXml(newScan, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CScan), MessageNamespace)
        retXml = retXml.Replace(replace, vbCrLf)

        paramXML = New XmlDocument
        ' PreserveWhitespace keeps whitespace-only text and the restored line breaks when the Scan
        ' InnerXml is read back out below.
        paramXML.PreserveWhitespace = True
        paramXML.LoadXml(retXml)

        Dim ns As New XmlNamespaceManager(paramXML.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim nodes As XmlNodeList
        Dim parent As XmlNode
        Dim arraysize As XmlElement

        Try

            ' Each list block counts its item elements anywhere in the document and inserts that
            ' count as an ArraySize element before the first child of the first item's parent. For
            ' example, three ContentInfo nodes give <ArraySize>3</ArraySize> placed ahead of them.
            ' Any list that produces items sets diffFlag.
            nodes = paramXML.SelectNodes("//ContentInfo")
            If nodes.Count > 0 Then
                'Put
                parent = nodes(0).ParentNode
                arraysize = paramXML.CreateElement("ArraySize")
                arraysize.InnerText = nodes.Count.ToString
                parent.InsertBefore(arraysize, parent.FirstChild)
                diffFlag = True
            End If

            ' Subject items get the same count-and-insert treatment; a cleared list contributes no
            ' nodes and leaves diffFlag as it was.
            nodes = paramXML.SelectNodes("//SubjectInfo")
            If nodes.Count > 0 Then
                'Put
                parent = nodes(0).ParentNode
                arraysize = paramXML.CreateElement("ArraySize")
                arraysize.InnerText = nodes.Count.ToString
                parent.InsertBefore(arraysize, parent.FirstChild)
                diffFlag = True
            End If

            ' Prefix items get the same ArraySize insertion.
            nodes = paramXML.SelectNodes("//PrefixInfo")
            If nodes.Count > 0 Then
                'Put
                parent = nodes(0).ParentNode
                arraysize = paramXML.CreateElement("ArraySize")
                arraysize.InnerText = nodes.Count.ToString
                parent.InsertBefore(arraysize, parent.FirstChild)
                diffFlag = True
            End If

            ' Suffix items get the same ArraySize insertion.
            nodes = paramXML.SelectNodes("//SuffixInfo")
            If nodes.Count > 0 Then
                'Put
                parent = nodes(0).ParentNode
                arraysize = paramXML.CreateElement("ArraySize")
                arraysize.InnerText = nodes.Count.ToString
                parent.InsertBefore(arraysize, parent.FirstChild)
                diffFlag = True
            End If

            If diffFlag Then
                ' Re-wraps the inner content of the first Scan element in a bare <Scan> tag, which
                ' drops the root element's own attributes. The renaming then turns tags such as
                ' <ContentSettingList> into <ContentInfoList> and </ScanFileNameSetting> into
                ' </ScanFileNameInfo>.
                retXml = "<Scan>" + paramXML.SelectSingleNode("//Scan").InnerXml + "</Scan>"
                ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                retXml = System.Text.RegularExpressions.Regex.Replace(retXml, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
            Else
                ' With ScanDefault unchanged and no list items, the caller receives an empty
                ' string instead of a Scan element.
                retXml = ""
            End If
        Catch ex As Exception
            ' Exceptions are rethrown unchanged; the Finally block only releases local references.
            Throw
        Finally
            paramXML = Nothing
            nodes = Nothing
            ns = Nothing
            parent = Nothing
            arraysize = Nothing
            newScan = Nothing
        End Try
        Return retXml
    End Function
    '[ADD] 2010/01/19 CATチケット_#8020 end

#End Region

#Region "自動節電"

    ''' <summary>
    ''' WeeklyTimer情報のPost/Putメッセージを生成する。
    ''' </summary>
    ''' <param name="WeeklyTimer">WeeklyTimer情報</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    ''' <returns>WeeklyTimer情報のPost/Putメッセージ文字列</returns>
    Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal MessageNamespace As String) As String
        ' Edited settings are counted in a first pass, so that ArraySize, which must come before
        ' the items, equals the number of WeeklyTimerSetting elements written in the second pass.
        ' For example, seven entries with two flagged give <ArraySize>2</ArraySize> followed by
        ' two items.
        Dim sb As New StringBuilder
        Dim arraysize As Integer = 0
        sb.Append("<WeeklyTimer>")
        '[ADD]2017.01.04 ブラウザからのPut対応
        sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower))
        ' OffPowerMode is sent only while the timer is enabled. Enable itself is lowercased, so
        ' True becomes true.
        If WeeklyTimer.IsEnable Then
            sb.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
        End If

        Dim WeeklyTimerSetting As CWeeklyTimerSetting
        For Each editSetting As CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
            If editSetting.IsEditFlag Then
                arraysize = arraysize + 1
            End If
        Next
        sb.Append("<WeeklyTimerSettingList>")
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", arraysize))
        For idx As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
            WeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(idx)
            If WeeklyTimerSetting.IsEditFlag Then
                sb.Append("<WeeklyTimerSetting>")
                sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimerSetting.Enable.ToLower))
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

        ' LunchTime, OverTime and LearningSetting are always written, so each must be non-null.
        ' The LunchTime and OverTime Enable values are lowercased.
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

        sb.Append("<OverTime>")
        sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower))
        ' The OverTime password goes through ToSafeHtml like the other free text.
        sb.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
        sb.Append("</OverTime>")

        sb.Append("<LearningSetting>")
        ' LearningSetting.Enable is written without ToLower, unlike the other Enable values in
        ' this message.
        sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
        sb.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
        ' UsageDataClear appears only when IsUsageDataClear is true; otherwise the element is left
        ' out.
        If WeeklyTimer.LearningSetting.IsUsageDataClear Then
            sb.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
        End If
        sb.Append("</LearningSetting>")

        sb.Append("</WeeklyTimer>")

        Return sb.ToString()
    End Function


#End Region

#Region "ジョブ制御"
    '[ADD] 2015/01/30 公開コマンド対応 
    ''' <summary>
    ''' TSI情報のPost/Putメッセージを生成する。
    ''' </summary>
    ''' <param name="Tsi">TSI情報</param>
    ''' <param name="MessageNamespace">メッセージの名前空間</param>
    ''' <returns>TSI情報のPost/Putメッセージ文字列</returns>
    Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
        ' ArraySize is the full TsiList count, because every entry is written through
        ' GetTsiSettingMessage. An empty list gives ArraySize 0 and no Tsi elements. Enable is
        ' lowercased.
        Dim sb As New StringBuilder

        sb.Append("<TsiConfiguration>")

        sb.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
        sb.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))

        sb.Append("<TsiList>")
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))

        Dim tsiSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting
        For Each tsiSetting In Tsi.TsiList
            sb.Append(GetTsiSettingMessage(tsiSetting, MessageNamespace))
        Next
        sb.Append("</TsiList>")

        sb.Append("</TsiConfiguration>")

        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Writes one Tsi element. TsiInfo is omitted for a None destination, and at most one number
    ''' element follows, chosen by the first of IsDestinationAbbr, IsDestinationGroupAbbr and
    ''' IsDestinationBox that is true.
    ''' </summary>
    Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String

        Dim sb As New StringBuilder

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

        Return sb.ToString()

    End Function


    ''' <summary>
    ''' Produces the same Tsi body as GetTsiSettingMessage for a single entry. It is wrapped in
    ''' TsiConfiguration/TsiConfiguration2, with no TsiList or ArraySize around it.
    ''' </summary>
    Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CTsiSetting, ByVal MessageNamespace As String) As String

        Dim sb As New StringBuilder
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

        Return sb.ToString()

    End Function
    ''' <summary>
    ''' ArraySize equals the collection count, and each WorkingDay writes Day and a lowercased
    ''' Enable. An empty collection yields ArraySize 0 and nothing else.
    ''' </summary>
    Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
        Dim sb As New StringBuilder

        sb.Append("<WorkingDaySettingList>")
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))

        Dim WorkingDay As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWorkingDay
        For Each WorkingDay In WorkingDaySettingCollection
            sb.Append("<WorkingDay>")
            sb.Append(String.Format("<Day>{0}</Day>", WorkingDay.Day))
            sb.Append(String.Format("<Enable>{0}</Enable>", WorkingDay.Enable.ToLower))
            sb.Append("</WorkingDay>")
        Next
        sb.Append("</WorkingDaySettingList>")

        Return sb.ToString()
    End Function
#End Region

#Region "Common Paper Handling"
    ''' <summary>
    '''     デフォルト値を変更したい項目に特定の値を設定するメッセージを生成します.
    ''' </summary>
    ''' <param name="CommonPaperHandling">Common Paper Handling 設定情報</param>
    ''' <param name="MessageNamespace">名前空間情報</param>
    ''' <returns>更新リクエストメッセージ</returns>
    Public Shared Function GetPermanentSettingCommonPaperHandlingMessage(ByVal CommonPaperHandling As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CCommonPaperHandling, ByVal MessageNamespace As String) As String

        ' Only the empty CommonPaperHandling element pair is produced. No property of the argument
        ' is read, so the result is the same for any input.
        Dim sb As New StringBuilder

        sb.Append("<CommonPaperHandling>")
        sb.Append("</CommonPaperHandling>")

        Return sb.ToString()

    End Function
#End Region

End Class
End Namespace
