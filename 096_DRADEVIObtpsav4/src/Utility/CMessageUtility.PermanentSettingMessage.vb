' Builds XML fragment strings for a device's permanent admin settings: Scan abbreviation, Weekly
' Timer, TSI, working days, Fax and Admin. Most functions append fixed tags in a set order with a
' StringBuilder and pass free-text values through ToSafeHtml. The Scan function and the Fax
' SendAuthPassword part instead go through CXmlSerializeUtility.GetSerializedXml. List sections
' put an ArraySize element before their entries. All functions are Shared and keep no state
' between calls; only GetPermanentSettingTsiMessage calls another of them, once per TSI entry.
Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace Utility
Partial Public Class CMessageUtility


    ''' <summary>
    ''' 「Scan運用設定 - 省略設定」の設定を送信メッセージ用に
    ''' 編集して文字列として返す。
    ''' </summary>
    ''' <param name="Scan"></param>
    ''' <param name="oldScan"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As CScan, ByVal oldScan As CScan, ByVal MessageNamespace As String) As String
        ' Members are cleared on TmpScan, the result of Scan.Copy(), rather than on Scan itself,
        ' and each list is compared against the matching list of oldScan to decide whether it was
        ' edited.
        Dim TmpScan As CScan = Scan.Copy()
        ' Set True when ScanDefault differs from oldScan or when any Info list node is found after
        ' serialization. If it stays False, the method returns String.Empty, so an unedited Scan
        ' produces no message at all.
        Dim isScanSettingEdited As Boolean = False
        Dim xmlDoc As XmlDocument
        Dim xmlNSmgr As XmlNamespaceManager
        Dim xmlNodeList As XmlNodeList
        Dim newElement As XmlElement
        Dim parentNode As XmlNode

        'デバイスへのAPI用の改行コード「\r\n」に置換するために一時的に改行コードを仮決定
        Dim tmpKaigyouCode As String = "#0A0D"
        ' Taking Ticks modulo Integer.MaxValue keeps the seed inside Int32 range, so
        ' Convert.ToInt32 cannot overflow.
        Dim rnd As New Random(Convert.ToInt32(Date.Now.Ticks Mod Integer.MaxValue))
        ' The marker is the fixed prefix, a random non-negative number and a semicolon; for
        ' example, Next() giving 12345 yields "#0A0D12345;". The random part makes it unlikely
        ' that real content already contains the same text, which would otherwise also be turned
        ' into a line break later.
        Dim newLineCode As String = tmpKaigyouCode & rnd.Next().ToString() & ";"

        ' These members are cleared on every call, whatever their values, unlike the lists and
        ' ScanDefault below, which are cleared only when they match oldScan.
        With TmpScan
            .CompactPdfQuality = Nothing
            .CompressJpeg = Nothing
            .CompressMono = Nothing
            .PrintInSending = Nothing
            .ScanFunction = Nothing
            .ScanToUsb = Nothing

            ' (コンテンツ設定) 編集済みの設定のみ編集後の値を使用する
            If TmpScan.ContentSettingList.Equals(oldScan.ContentSettingList) Then
                TmpScan.ContentSettingList = Nothing
            Else
                For i As Integer = 0 To TmpScan.ContentSettingList.Count - 1
                    Dim contentSetting As CContentSetting = TmpScan.ContentSettingList(i)
                    ' Nothing and empty Content are skipped. InStr returns the 1-based position of
                    ' vbCrLf, or 0 when there is none, so only text with at least one CRLF is
                    ' rewritten.
                    If contentSetting.Content IsNot Nothing AndAlso _
                    contentSetting.Content.Length > 0 AndAlso _
                    InStr(contentSetting.Content, vbCrLf) > 0 Then

                        ' Every CRLF is replaced; for example, "A" & vbCrLf & "B" becomes
                        ' "A#0A0D12345;B" with the marker above. A lone CR or a lone LF is left
                        ' unchanged.
                        contentSetting.Content = contentSetting.Content.Replace(vbCrLf, newLineCode)
                    End If

                    contentSetting = Nothing
                Next
            End If
            ' Prefix, Subject and Suffix lists follow the same rule: cleared when equal to
            ' oldScan's, kept as they are when edited. They do not set isScanSettingEdited here;
            ' that happens when their Info nodes are found after serialization.
            If TmpScan.PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                TmpScan.PrefixSettingList = Nothing
            End If
            If TmpScan.SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                TmpScan.SubjectSettingList = Nothing
            End If
            If TmpScan.SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                TmpScan.SuffixSettingList = Nothing
            End If
            ' (共通設定) 編集済みの設定のみ編集後の値を使用する
            If TmpScan.ScanDefault.Equals(oldScan.ScanDefault) Then
                TmpScan.ScanDefault = Nothing
            Else
                isScanSettingEdited = True
            End If
            'PDF検索言語は送信しない
            .SearchablePdfLanguageList = Nothing
        End With

        Dim TmpMessage As String

        ' The XML is produced from TmpScan after the clearing above, so only members still set on
        ' it can appear.
        TmpMessage = CXmlSerializeUtility.GetSerializedXml(TmpScan, GetType(CScan), MessageNamespace)

        'GetSerializedXmlの戻り値には<Scan></Scan>が含まれる

        'C#のstringやXMLの仕様に則って「\r\n」に置換
        TmpMessage = TmpMessage.Replace(newLineCode, vbCrLf)

        xmlDoc = New XmlDocument()
        ' Keeps whitespace-only text nodes on load, so InnerXml below gives back the whitespace as
        ' loaded instead of dropping it.
        xmlDoc.PreserveWhitespace = True
        ' LoadXml sits before the Try, so an XmlException for malformed XML reaches the caller
        ' without going through the Finally below.
        xmlDoc.LoadXml(TmpMessage)

        xmlNSmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSmgr.AddNamespace("m", MessageNamespace)

        Try
            '全てのInfoのノードを取得する
            xmlNodeList = xmlDoc.SelectNodes("//ContentInfo")
            ' ArraySize is inserted as the first child of the parent of the first matching node.
            ' Its value is the document-wide count; for example, three ContentInfo nodes give
            ' <ArraySize>3</ArraySize> ahead of them. This relies on all matches sharing that one
            ' parent. Finding any node also marks the scan as edited, because unedited lists were
            ' cleared before serialization.
            If xmlNodeList.Count > 0 Then
                parentNode = xmlNodeList(0).ParentNode
                newElement = xmlDoc.CreateElement("ArraySize")
                newElement.InnerText = xmlNodeList.Count.ToString
                parentNode.InsertBefore(newElement, parentNode.FirstChild)
                isScanSettingEdited = True
            End If

            ' Same ArraySize insertion and edit flag for SubjectInfo nodes.
            xmlNodeList = xmlDoc.SelectNodes("//SubjectInfo")
            If xmlNodeList.Count > 0 Then
                parentNode = xmlNodeList(0).ParentNode
                newElement = xmlDoc.CreateElement("ArraySize")
                newElement.InnerText = xmlNodeList.Count.ToString
                parentNode.InsertBefore(newElement, parentNode.FirstChild)
                isScanSettingEdited = True
            End If

            ' Same ArraySize insertion and edit flag for PrefixInfo nodes.
            xmlNodeList = xmlDoc.SelectNodes("//PrefixInfo")
            If xmlNodeList.Count > 0 Then
                parentNode = xmlNodeList(0).ParentNode
                newElement = xmlDoc.CreateElement("ArraySize")
                newElement.InnerText = xmlNodeList.Count.ToString
                parentNode.InsertBefore(newElement, parentNode.FirstChild)
                isScanSettingEdited = True
            End If

            ' Same ArraySize insertion and edit flag for SuffixInfo nodes.
            xmlNodeList = xmlDoc.SelectNodes("//SuffixInfo")
            If xmlNodeList.Count > 0 Then
                parentNode = xmlNodeList(0).ParentNode
                newElement = xmlDoc.CreateElement("ArraySize")
                newElement.InnerText = xmlNodeList.Count.ToString
                parentNode.InsertBefore(newElement, parentNode.FirstChild)
                isScanSettingEdited = True
            End If

            'Scan部分のInnerXmlを返す
            If isScanSettingEdited = True Then
                ' Only the inner XML of the first Scan element is kept, wrapped in bare Scan tags.
                ' Any attributes on the original Scan element do not carry over.
                TmpMessage = "<Scan>" & xmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                TmpMessage = System.Text.RegularExpressions.Regex.Replace(TmpMessage, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Return TmpMessage
            End If
            ' Reached only when nothing was edited; callers receive an empty string rather than an
            ' empty Scan element.
            Return String.Empty
        Catch ex As Exception
            ' Throw rethrows the same exception with its stack trace. The Finally block runs on
            ' both this path and the Return paths.
            Throw
        Finally
            xmlDoc = Nothing
            xmlNodeList = Nothing
            xmlNSmgr = Nothing
            parentNode = Nothing
            newElement = Nothing
            TmpScan = Nothing
        End Try
        ' Not reached: every path in the Try returns, and an exception is passed on to the
        ' caller, as errors from LoadXml before the Try also are.
        Return TmpMessage
    End Function

    ''' <summary>
    ''' 「Weekly Timer」の設定の送信メッセージを生成する
    ''' </summary>
    ''' <param name="WeeklyTimer">送信する設定</param>
    ''' <param name="MessageNamespace">送信メッセージのネームスペース</param>
    ''' <returns>生成した送信メッセージ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As CWeeklyTimer, ByVal MessageNamespace As String) As String
        'StringBuilderのインスタンスを作成
        Dim sb As New StringBuilder()
        ' The edited entries are counted in a first pass so that ArraySize can be written before
        ' the entries themselves. Both passes test IsEditFlag, so the count always matches the
        ' number of WeeklyTimerSetting elements. For example, seven settings with two edited give
        ' <ArraySize>2</ArraySize> and two elements.
        Dim editedCount As Integer = 0

        sb.Append("<WeeklyTimer>")
        ' Enable is lowercased, so "On" is sent as "on". The same applies to the nested Enable
        ' values below, except LearningSetting.Enable.
        sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
        '【Weekly Timer】の【Enable】が【On】の場合、【OffPowerMode】を送信する
        If WeeklyTimer.IsEnable Then
            ' OffPowerMode is included only when IsEnable is True; otherwise the element is left
            ' out entirely, not sent empty.
            sb.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
        End If
        '■Weekly Timer設定の編集された件数を取得する
        For Each setting As CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
            If setting.IsEditFlag = True Then
                editedCount += 1
            End If
        Next
        '■Weekly Timerの編集された設定を送信メッセージに変換する
        '●Weekly Timer設定の個数を送信メッセージに追加する
        sb.Append("<WeeklyTimerSettingList>")
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", editedCount))
        Dim WeeklyTimerSetting As CWeeklyTimerSetting
        '●Weekly Timer設定の編集されている設定を送信メッセージに変換する
        For i As Integer = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
            ' Unedited entries produce nothing, so the device receives only the changed days.
            WeeklyTimerSetting = WeeklyTimer.WeeklyTimerSettingList(i)
            If WeeklyTimerSetting.IsEditFlag Then
                sb.Append("<WeeklyTimerSetting>")
                ' Each entry is written in a fixed child order: Enable, Week, OnTime, OffTime.
                ' Hours and minutes are formatted with their default ToString.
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
        '■昼休み設定の設定を送信メッセージに変換する
        '●昼休み設定の設定を送信メッセージに追加する
        sb.Append("<LunchTime>")
        ' LunchTime, OverTime and LearningSetting are sent on every call, with no edit check,
        ' unlike the per-day list.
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
        '■オーバータイム設定の設定を送信メッセージに変換する
        '●オーバータイム設定の設定を送信メッセージに追加する
        sb.Append("<OverTime>")
        sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower()))
        ' Password is the only value in WeeklyTimer passed through ToSafeHtml; the other values
        ' are inserted as they are.
        sb.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
        sb.Append("</OverTime>")

        '■学習機能設定の設定を送信メッセージに変換する
        '●学習機能設定の設定を送信メッセージに追加する
        sb.Append("<LearningSetting>")

        ' Enable and AutoAdjustmentLevel here are written without ToLower, unlike the other Enable
        ' values in this function.
        sb.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
        sb.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
        '【Power.Enable】が［Off］の時、[UsageDataClear]を送信させない
        If WeeklyTimer.LearningSetting.IsUsageDataClear Then
            ' UsageDataClear appears only when IsUsageDataClear is True; the condition in the
            ' Japanese comment above is whatever that property evaluates.
            sb.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
        End If

        sb.Append("</LearningSetting>")

        sb.Append("</WeeklyTimer>")
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' 「TSI設定」の設定の送信メッセージを生成する
    ''' </summary>
    ''' <param name="Tsi">送信する設定</param>
    ''' <param name="MessageNamespace">送信メッセージのネームスペース</param>
    ''' <returns>生成した送信メッセージ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As CTsi, ByVal MessageNamespace As String) As String
        Dim sb As New StringBuilder()

        sb.Append("<TsiConfiguration>")

        '■TSI設定の設定を送信メッセージに変換する
        '●TSI設定の設定を送信メッセージに追加する
        sb.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
        ' NotExistSpecifiedBox is sent verbatim, without lowercasing or escaping.
        sb.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
        '●TSI設定の設定を送信メッセージに追加する
        sb.Append("<TsiList>")
        ' ArraySize is the full list count, since every TSI entry is sent. For an empty list, this
        ' is <ArraySize>0</ArraySize> with no Tsi elements.
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
        Dim TsiSetting As CTsiSetting
        For Each TsiSetting In Tsi.TsiList
            ' Each entry's Tsi element comes from GetTsiSettingMessage, which receives the same
            ' MessageNamespace.
            sb.Append(GetTsiSettingMessage(TsiSetting, MessageNamespace))
        Next
        sb.Append("</TsiList>")

        sb.Append("</TsiConfiguration>")
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' 「TSI設定」の設定の送信メッセージを生成する
    ''' </summary>
    ''' <param name="TsiSetting">送信する設定</param>
    ''' <param name="MessageNamespace">送信メッセージのネームスペース</param>
    ''' <returns>生成した送信メッセージ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String
        Dim sb As New StringBuilder()
        sb.Append("<Tsi>")
        ' Index and Destination are always written; the remaining elements depend on the
        ' destination flags.
        sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        'Destinationが"None"でない場合
        If (TsiSetting.IsDestinationNone = False) Then

            sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))

        End If
        'Abbr宛先の場合
        If (TsiSetting.IsDestinationAbbr = True) Then

            sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))

            'GroupAbbr宛先の場合
        ElseIf (TsiSetting.IsDestinationGroupAbbr = True) Then

            sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))

            'Box宛先の場合
        ElseIf (TsiSetting.IsDestinationBox = True) Then

            sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))

        End If
        sb.Append("</Tsi>")
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Writes the same Tsi element as GetTsiSettingMessage, wrapped in TsiConfiguration and
    ''' TsiConfiguration2, without a TsiList or ArraySize. This gives one complete message for a
    ''' single entry. The Tsi body is duplicated, so a layout change in one function has to be
    ''' repeated in the other.
    ''' </summary>
    Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String
        Dim sb As New StringBuilder()
        sb.Append("<TsiConfiguration>")
        sb.Append("<TsiConfiguration2>")
        sb.Append("<Tsi>")
        sb.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
        sb.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))
        'Destinationが"None"でない場合
        If (TsiSetting.IsDestinationNone = False) Then

            sb.Append(String.Format("<TsiInfo>{0}</TsiInfo>", ToSafeHtml(TsiSetting.TsiInfo)))

        End If
        'Abbr宛先の場合
        If (TsiSetting.IsDestinationAbbr = True) Then

            sb.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))

            'GroupAbbr宛先の場合
        ElseIf (TsiSetting.IsDestinationGroupAbbr = True) Then

            sb.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))

            'Box宛先の場合
        ElseIf (TsiSetting.IsDestinationBox = True) Then

            sb.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))

        End If
        sb.Append("</Tsi>")
        sb.Append("</TsiConfiguration2>")
        sb.Append("</TsiConfiguration>")
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' 「稼働日設定」の設定の送信メッセージを生成する
    ''' </summary>
    ''' <param name="WorkingDaySettingCollection">送信する設定</param>
    ''' <param name="MessageNamespace">送信メッセージのネームスペース</param>
    ''' <returns>生成した送信メッセージ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
        'StringBuilderのインスタンスを作成
        Dim sb As New StringBuilder()

        '■稼働日設定の設定を送信メッセージに変換する
        '●稼働日設定の設定を送信メッセージに追加する
        sb.Append("<WorkingDaySettingList>")
        ' Every entry is sent, and ArraySize is the collection count. For example, five days give
        ' <ArraySize>5</ArraySize> followed by five WorkingDay elements, each with its Day and a
        ' lowercased Enable.
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))
        Dim WorkingDay As CWorkingDay
        For Each WorkingDay In WorkingDaySettingCollection
            sb.Append("<WorkingDay>")
            sb.Append(String.Format("<Day>{0}</Day>", WorkingDay.Day))
            sb.Append(String.Format("<Enable>{0}</Enable>", WorkingDay.Enable.ToLower()))
            sb.Append("</WorkingDay>")
        Next
        sb.Append("</WorkingDaySettingList>")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' 「Fax運用設定」の設定を送信メッセージ用に
    ''' 編集して文字列として返す。
    ''' </summary>
    ''' <param name="PermanentFax">「Fax運用設定」設定</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="IsMonochrome">モノクロ機かどうか　True:モノクロ機, False:フルカラー機</param>
    ''' <returns>「Fax運用設定」XML文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As CPermanentFax _
                                         , ByVal MessageNamespace As String _
                                         , ByVal IsMonochrome As Boolean) As String

        Dim sb As New StringBuilder
        Dim index As Integer
        Dim xml As String

        ' The child elements of Fax are written in a fixed order, which this method keeps from top
        ' to bottom.
        sb.Append("<Fax>")
        '◆FaxID
        sb.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
        '◆Information
        sb.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", _
                PermanentFax.Information.Tti, _
                PermanentFax.Information.FontHeight, _
                PermanentFax.Information.PrintReceiversName, _
                PermanentFax.Information.Rti))
        '◆ReceiveInfoApportion
        sb.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
        '◆SenderInfoApportion
        sb.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))

        '◆FaxSender
        sb.Append("<FaxSender>")
        '・Default
        sb.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
        '・Default2
        sb.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
        '・Default3
        sb.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
        '・Default4
        sb.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
        '・FaxSenderInfoList
        sb.Append("<FaxSenderInfoList>")
        ' ArraySize is the total number of sender entries, since all of them are written.
        sb.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
        '・FaxSenderInfo
        For index = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
            sb.Append("<FaxSenderInfo>")
            ' Index comes from the position in the list plus one, not from the entry itself; the
            ' first entry at position 0 is sent as <Index>1</Index>.
            sb.Append(String.Format("<Index>{0}</Index>", index + 1))
            ' Entry is lowercased before escaping.
            sb.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(index).Entry.ToLower)))
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(index).Name)))
            sb.Append("</FaxSenderInfo>")
        Next
        sb.Append("</FaxSenderInfoList>")
        sb.Append("</FaxSender>")

        '◆CircuitParameter
        sb.Append("<CircuitParameter>")
        '・DialType
        sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
        '・ReceiveType
        sb.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
        '・NumberOfReceive
        sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
        '・TimeOfReceive
        sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
        '・NumberOfReDial
        sb.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
        '・IntervalOfReDial
        sb.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
        '・OuterTelephone
        sb.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower, PermanentFax.CircuitParameter.OuterTelephone.CallTime))
        '・AutoCircuitChange
        sb.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower))
        '・TelFaxVoiceCheck
        sb.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
        '・AnsweringDevice
        sb.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower))
        '・CircuitMonitorSound
        sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>" _
                                , PermanentFax.CircuitParameter.CircuitMonitorSound.Enable _
                                , PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume _
                                , PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
        '・ExternalPhoneSeparation
        sb.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))

        sb.Append("</CircuitParameter>")

        '◆SendReceiveMode
        'モノクロ機の時は本パラメータを送信しない。
        If IsMonochrome = False Then
            ' Written only when IsMonochrome is False; for monochrome devices the whole
            ' SendReceiveMode element is absent.
            sb.Append("<SendReceiveMode>")
            '・ReceivePrintPermission
            sb.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
            sb.Append("</SendReceiveMode>")
        End If

        '◆Function
        sb.Append("<Function>")
        '・InputTwiceSend
        sb.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
        '・InputTwiceRegistration
        sb.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))

        '・DisplayDestinationCheck
        sb.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))

        '・SendAuthPassword
        If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then
            ' SendAuthPassword is included only when IsDisplayDestinationCheck is True. It is
            ' serialized with the message namespace and appended as returned, inside Function.
            xml = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(CSendAuthPassword), MessageNamespace)
            sb.Append(xml)
        End If

        sb.Append("</Function>")

        '◆Forwarding
        sb.Append("<Forwarding>")
        '・LineType
        sb.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
        'Conditionが"None"でない場合
        If PermanentFax.Forwarding.Condition <> "None" Then
            '・Kind
            sb.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
            'Directである場合
            If PermanentFax.Forwarding.Kind = "Direct" Then
                '・Direct
                sb.Append(String.Format("<To>{0}</To>", ToSafeHtml(PermanentFax.Forwarding.ToInfo)))
                'Abbr、またはGroupである場合
            ElseIf PermanentFax.Forwarding.Kind = "Abbr" _
                    Or PermanentFax.Forwarding.Kind = "Group" Then
                '・TargetNo
                sb.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
            End If
        End If
        '・Condition
        sb.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
        sb.Append("</Forwarding>")

        '◆MultiLinesSetting
        sb.Append("<MultiLinesSetting>")
        '◆CircuitParameter
        sb.Append("<CircuitParameter>")
        '・DialType
        sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
        '・NumberOfReceive
        sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
        '・TimeOfReceive
        sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
        '・CircuitMonitorSound
        sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
        sb.Append("</CircuitParameter>")
        '◆CircuitParameter3
        sb.Append("<CircuitParameter3>")
        '・DialType
        sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
        '・NumberOfReceive
        sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
        '・TimeOfReceive
        sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
        '・CircuitMonitorSound
        If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff = True Then
            sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
        Else
            sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
        End If
        sb.Append("</CircuitParameter3>")
        '◆CircuitParameter4
        sb.Append("<CircuitParameter4>")
        '・DialType
        sb.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
        '・NumberOfReceive
        sb.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
        '・TimeOfReceive
        sb.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
        '・CircuitMonitorSound
        If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff = True Then
            sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
        Else
            sb.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
        End If
        sb.Append("</CircuitParameter4>")

        '◆Function
        sb.Append("<Function>")
        '・PcFaxSetting
        sb.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
        '・PcFaxSetting3
        sb.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
        '・PcFaxSetting4
        sb.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
        '・NumberDisplay
        sb.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower))
        '・NumberDisplay3
        If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) = True Then
            sb.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
        Else
            sb.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
        End If
        '・NumberDisplay4
        If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) = True Then
            sb.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
        Else
            sb.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
        End If
        sb.Append("</Function>")
        '◆LineSetting
        sb.Append("<LineSetting>")
        '・Line2Setting
        sb.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
        '・Line3Setting
        sb.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
        '・Line4Setting
        sb.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
        ' The three line settings are sent verbatim, followed by the three multi-line fax IDs,
        ' which are also not escaped.
        sb.Append("</LineSetting>")
        '・MultiLinesFaxID
        sb.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
        '・MultiLinesFaxID3
        sb.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
        '・MultiLinesFaxID4
        sb.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
        '◆MultiLinesSetting
        sb.Append("</MultiLinesSetting>")
        '◆FaxSendCircuitSetting
        sb.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))
        ' FaxSendCircuitSetting sits directly under Fax, after MultiLinesSetting, as the last
        ' child.
        sb.Append("</Fax>")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Wraps Name, InternalTelephone and Address in an Admin element, each passed through
    ''' ToSafeHtml. All three are always written, so an empty value still produces its element.
    ''' </summary>
    Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As CAdmin _
                                         , ByVal MessageNamespace As String _
                                         , ByVal isSSL As Boolean) As String

        Dim sb As New StringBuilder

        sb.Append("<Admin>")
        '・Name
        sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
        '・InternalTelephone
        sb.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
        '・Address
        sb.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
        sb.Append("</Admin>")

        Return sb.ToString()
    End Function
End Class
End Namespace
