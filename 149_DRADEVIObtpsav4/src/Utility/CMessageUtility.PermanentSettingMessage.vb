' Builds XML message text for a device's permanent administrator settings: scan, weekly timer,
' Tsi, working days, fax and admin contact. Most functions append element strings to a
' StringBuilder straight from data object properties, and put an ArraySize element before the
' items of each list. The scan function works differently: it serializes a trimmed copy through
' CXmlSerializeUtility, parses the result with XmlDocument to insert ArraySize counts, and then
' renames tags. All functions are Shared and keep no state between calls. Of the MessageNamespace
' arguments, only the scan and fax functions actually use theirs.
Imports System.Xml
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace Utility

    Partial Public Class CMessageUtility

#Region "アドレス帳(WebScan)利用不可機能設定の省略処理と定型文の処理"

        ''' <summary>
        ''' 指定されたWebScan利用不可機能設定とアドレス帳定型文を省略して、
        ''' 省略スキャン設定メッセージ文字列を生成する関数
        ''' <para>スキャン設定オブジェクトの定型文の改行(CR+LF)を省略文字に変換する。</para>
        ''' <para>省略に伴い不要になったプロパティをnullに設定する。</para>
        ''' <para>省略に伴い不要になったXmlノードを修正する為に、一度メッセージに変換した後、再び解析する。</para>
        ''' </summary>
        ''' <param name="Scan">恒久設定 スキャン設定</param>
        ''' <param name="oldScan">比較対象のスキャン設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>設定有りの場合はスキャン設定メッセージ、設定無しの場合は空文字を返す</returns>
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As DataObjectV53.Device.AdminSetting.Permanent.CScan, _
                                                                  ByVal oldScan As DataObjectV53.Device.AdminSetting.Permanent.CScan, _
                                                                  ByVal MessageNamespace As String) As String
            ' Content values are searched for this pair, and the serialized text gets it back, so
            ' the search and the restore must use the same value.
            Const CRLF As String = vbCrLf
            ' Decides the return value. It becomes True when ScanDefault differs from oldScan or
            ' when any Info list node is found after serialization; if it stays False the caller
            ' gets an empty string.
            Dim hasData As Boolean

            ' 処理対象のオブジェクトをコピーする
            Dim tempScan As DataObjectV53.Device.AdminSetting.Permanent.CScan = Scan.Copy()

            ' Starts False so that dropping every unchanged part, without setting anything,
            ' produces an empty result.
            hasData = False

            ' 定型文に含まれている改行を置き換える為の省略文字を作成する
            Dim ranSeedDate As Date = DateTime.Now
            ' Ticks is a Long, so taking it Mod Integer.MaxValue keeps the seed in the range 0 to
            ' Integer.MaxValue - 1, and Convert.ToInt32 cannot overflow.
            Dim rnd As System.Random = New Random(Convert.ToInt32(ranSeedDate.Ticks Mod Integer.MaxValue))
            ' The marker is a fixed prefix, a non-negative random integer and a closing semicolon.
            ' The random part changes from call to call, so it is unlikely to match text already
            ' in a Content value.
            Dim sanitizeChar As String = "#0A0D" & rnd.Next().ToString() & ";"

            ' 省略処理
            With tempScan
                ' 利用不可の機能なので取得元から省略
                .CompactPdfQuality = Nothing
                ' These fields are cleared on the working copy whatever oldScan holds, so they
                ' never reach the message.
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing

                ' An unchanged content list is dropped and sets nothing here. A changed list is
                ' kept and later counted through its ContentInfo nodes, which sets hasData.
                ' tempScan's lists must not be Nothing, because Equals is called on them.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    '定型文に含まれている改行を省略文字に変換する
                    Dim i As Integer
                    ' Only entries whose Content contains a CRLF are rewritten; all other entries
                    ' pass through as they are.
                    For i = 0 To .ContentSettingList.Count - 1
                        With .ContentSettingList(i)
                            ' AndAlso short-circuits, so a Nothing or empty Content never reaches
                            ' InStr. InStr returns a 1-based position, or 0 when the pair is
                            ' absent.
                            If Not .Content Is Nothing AndAlso _
                               .Content.Length > 0 AndAlso _
                               InStr(.Content, CRLF) > 0 Then

                                ' Every CRLF is replaced. For example "A" & CRLF & "B" becomes
                                ' "A", then the marker, then "B". Once serialized, the marker is
                                ' turned back into CRLF in the message text.
                                .Content = .Content.Replace(CRLF, sanitizeChar)

                            End If
                        End With
                    Next
                End If

                ' 定型文総称 ～
                If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                    ' An unchanged prefix list is dropped. A changed one stays and is counted
                    ' later through its PrefixInfo nodes.
                    .PrefixSettingList = Nothing
                End If

                ' 件名定型文 ～
                If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                    ' Same rule for subjects: if the list changed, SubjectInfo nodes are counted
                    ' later.
                    .SubjectSettingList = Nothing
                End If

                ' 定型語句省略名 ～
                If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                    ' Same rule for suffixes: if the list changed, SuffixInfo nodes are counted
                    ' later.
                    .SuffixSettingList = Nothing
                End If

                ' スキャン初期設定
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    ' ScanDefault has no Info list to count after serialization, so a difference
                    ' has to set hasData right here.
                    .ScanDefault = Nothing
                Else
                    ' A changed ScanDefault alone is enough for a non-empty result, even when
                    ' every list was dropped.
                    hasData = True
                End If

                ' Cleared unconditionally, with no comparison against oldScan.
                .SearchablePdfLanguageList = Nothing

            End With

            ' 省略処理したオブジェクトからメッセージ情報を生成する
            Dim message As String = CXmlSerializeUtility.GetSerializedXml(tempScan, GetType(DataObjectV53.Device.AdminSetting.Permanent.CScan), MessageNamespace)
            ' 定型文の省略文字をメッセージの改行に戻す
            message = message.Replace(sanitizeChar, CRLF)

            ' 不要になったXmlノードの値は残さないため、改めて解析する
            Dim xmlDoc As XmlDocument = New XmlDocument
            ' Keeps whitespace text, such as the restored line breaks, as part of the document, so
            ' it appears in the InnerXml taken later.
            xmlDoc.PreserveWhitespace = True
            ' This load sits outside the Try block, so malformed serializer output raises
            ' XmlException straight to the caller.
            xmlDoc.LoadXml(message)

            ' ネームスペースを取得
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nodes As XmlNodeList
            Dim linkNode As XmlNode
            Dim content As XmlElement
            ' The Catch only rethrows. The Finally block drops the local references whether the
            ' method succeeds or fails.
            Try

                ' データ件数（空になる可能性あり）を取得
                nodes = xmlDoc.SelectNodes("//ContentInfo")
                ' データ件数が1件以上の場合
                If nodes.Count > 0 Then
                    ' The count goes under the parent of the first match, so all matches are
                    ' expected to share one parent. With 3 ContentInfo nodes,
                    ' <ArraySize>3</ArraySize> becomes that parent's first child, ahead of the
                    ' items.
                    linkNode = nodes.Item(0).ParentNode
                    content = xmlDoc.CreateElement("ArraySize")
                    content.InnerText = nodes.Count.ToString()
                    linkNode.InsertBefore(content, linkNode.FirstChild)
                    ' Any remaining content item makes the message non-empty.
                    hasData = True
                End If

                ' データ件数（空になる可能性あり）を取得
                nodes = xmlDoc.SelectNodes("//SubjectInfo")
                ' データ件数が1件以上の場合
                If nodes.Count > 0 Then
                    ' Same pattern for SubjectInfo: the count of matched nodes is placed first
                    ' under the shared parent.
                    linkNode = nodes.Item(0).ParentNode
                    content = xmlDoc.CreateElement("ArraySize")
                    content.InnerText = nodes.Count.ToString()
                    linkNode.InsertBefore(content, linkNode.FirstChild)
                    hasData = True
                End If

                ' データ件数（空になる可能性あり）を取得
                nodes = xmlDoc.SelectNodes("//PrefixInfo")
                ' データ件数が1件以上の場合
                If nodes.Count > 0 Then
                    ' Same pattern for PrefixInfo nodes.
                    linkNode = nodes.Item(0).ParentNode
                    content = xmlDoc.CreateElement("ArraySize")
                    content.InnerText = nodes.Count.ToString()
                    linkNode.InsertBefore(content, linkNode.FirstChild)
                    hasData = True
                End If

                ' データ件数（空になる可能性あり）を取得
                nodes = xmlDoc.SelectNodes("//SuffixInfo")
                ' データ件数が1件以上の場合
                If nodes.Count > 0 Then
                    ' Same pattern for SuffixInfo nodes.
                    linkNode = nodes.Item(0).ParentNode
                    content = xmlDoc.CreateElement("ArraySize")
                    content.InnerText = nodes.Count.ToString()
                    linkNode.InsertBefore(content, linkNode.FirstChild)
                    hasData = True
                End If

                ' 省略対象が存在する場合
                If hasData Then
                    ' Takes the inner XML of the first Scan element and wraps it in a bare <Scan>
                    ' tag, so no attributes of the serialized root are carried over. If no Scan
                    ' element exists, SelectSingleNode returns Nothing and the resulting exception
                    ' is rethrown.
                    message = "<Scan>" & xmlDoc.SelectSingleNode("//Scan").InnerXml & "</Scan>"
                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    message = System.Text.RegularExpressions.Regex.Replace(message, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    ' Nothing differed from oldScan and no list items remain, so an empty string
                    ' tells the caller there is nothing to send.
                    message = ""
                End If

            Catch ex As Exception
                ' A bare Throw rethrows the exception with its original stack trace.
                Throw
            Finally
                ' Releases the working document and the copied scan object; none of them is used
                ' after the return.
                xmlDoc = Nothing
                nodes = Nothing
                nsmgr = Nothing
                linkNode = Nothing
                content = Nothing
                tempScan = Nothing
            End Try

            ' Returns either the rewritten <Scan> fragment or an empty string.
            Return message
        End Function

#End Region

#Region "管理者設定（予約一覧設定）"

#Region "予約設定（週間タイマー設定）"

        ''' <summary>
        ''' Writes the WeeklyTimer element by hand in a fixed element order. Every Enable string
        ''' read with ToLower here must be non-Nothing, or the call throws.
        ''' </summary>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                                     ByVal MessageNamespace As String) As String
            Dim message As StringBuilder = New StringBuilder
            Dim enableCount As Integer = 0
            message.Append("<WeeklyTimer>")
            message.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
            ' Enable is always written, but OffPowerMode is written only when IsEnable is True.
            If WeeklyTimer.IsEnable Then
                message.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
            End If
            ' A first pass counts the flagged entries so that ArraySize can be written before the
            ' items and match them. For example, 7 entries with 2 flagged give ArraySize 2 and two
            ' WeeklyTimerSetting elements.
            For Each WeeklyTimerSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting In WeeklyTimer.WeeklyTimerSettingList
                If WeeklyTimerSetting.IsEditFlag Then enableCount += 1
            Next
            message.Append("<WeeklyTimerSettingList>")
            message.Append(String.Format("<ArraySize>{0}</ArraySize>", enableCount))
            Dim i As Integer
            Dim temp As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' A second pass writes the same flagged entries in list order. The IsEditFlag test
            ' here must stay the same as in the counting loop, or ArraySize and the items will
            ' disagree.
            For i = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                temp = WeeklyTimer.WeeklyTimerSettingList.Item(i)
                If temp.IsEditFlag Then
                    message.Append("<WeeklyTimerSetting>")
                    message.Append(String.Format("<Enable>{0}</Enable>", temp.Enable.ToLower()))
                    message.Append(String.Format("<Week>{0}</Week>", temp.Week))
                    message.Append("<OnTime>")
                    ' Hour and Minute go out with default formatting, so 9:05 becomes
                    ' <Hour>9</Hour><Minute>5</Minute> with no padding.
                    message.Append(String.Format("<Hour>{0}</Hour>", temp.OnTime.Hour))
                    message.Append(String.Format("<Minute>{0}</Minute>", temp.OnTime.Minute))
                    message.Append("</OnTime>")
                    message.Append("<OffTime>")
                    message.Append(String.Format("<Hour>{0}</Hour>", temp.OffTime.Hour))
                    message.Append(String.Format("<Minute>{0}</Minute>", temp.OffTime.Minute))
                    message.Append("</OffTime>")
                    message.Append("</WeeklyTimerSetting>")
                End If
            Next
            message.Append("</WeeklyTimerSettingList>")
            ' LunchTime and OverTime are always written, whatever WeeklyTimer.IsEnable says.
            message.Append("<LunchTime>")
            message.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LunchTime.Enable.ToLower()))
            message.Append("<OnTime>")
            message.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OnTime.Hour))
            message.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OnTime.Minute))
            message.Append("</OnTime>")
            message.Append("<OffTime>")
            message.Append(String.Format("<Hour>{0}</Hour>", WeeklyTimer.LunchTime.OffTime.Hour))
            message.Append(String.Format("<Minute>{0}</Minute>", WeeklyTimer.LunchTime.OffTime.Minute))
            message.Append("</OffTime>")
            message.Append("</LunchTime>")
            message.Append("<OverTime>")
            message.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.OverTime.Enable.ToLower()))
            ' The Password value passes through ToSafeHtml, while the other values in this
            ' function are inserted as they are stored.
            message.Append(String.Format("<Password>{0}</Password>", ToSafeHtml(WeeklyTimer.OverTime.Password)))
            message.Append("</OverTime>")
            message.Append("<LearningSetting>")
            ' Unlike the other Enable values, this one is written as stored, without ToLower.
            message.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.LearningSetting.Enable))
            message.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            ' UsageDataClear is added only when IsUsageDataClear is True; otherwise
            ' LearningSetting holds just Enable and AutoAdjustmentLevel.
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                message.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", WeeklyTimer.LearningSetting.UsageDataClear))
            End If
            message.Append("</LearningSetting>")
            message.Append("</WeeklyTimer>")
            Return message.ToString()
        End Function

#End Region

#End Region

#Region "管理者設定（パスワードで印刷２設定）"

#Region "メッセージ生成用の関数"

        ''' <summary>
        ''' ArraySize is TsiList.Count, and every item is written through GetTsiSettingMessage, so
        ''' the count always matches the number of Tsi elements. An empty list gives ArraySize 0 and
        ''' an empty TsiList.
        ''' </summary>
        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As DataObjectV53.Device.AdminSetting.Permanent.CTsi, _
                                                                 ByVal MessageNamespace As String) As String
            Dim message As StringBuilder = New StringBuilder
            message.Append("<TsiConfiguration>")
            message.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower))
            message.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
            message.Append("<TsiList>")
            message.Append(String.Format("<ArraySize>{0}</ArraySize>", Tsi.TsiList.Count))
            Dim tsiSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting
            For Each tsiSetting In Tsi.TsiList
                message.Append(GetTsiSettingMessage(tsiSetting, MessageNamespace))
            Next
            message.Append("</TsiList>")
            message.Append("</TsiConfiguration>")
            Return message.ToString
        End Function

        ''' <summary>
        ''' Writes one Tsi element in this order: Index, Destination, then TsiInfo unless the
        ''' destination is none, then at most one of AbbrNo, GroupAbbrNo or BoxNo.
        ''' </summary>
        Public Shared Function GetTsiSettingMessage(ByVal TsiSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
                                                    ByVal MessageNamespace As String) As String
            Dim message As StringBuilder = New StringBuilder
            message.Append("<Tsi>")
            message.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            message.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            Dim HasTsiInfo As Boolean

            ' Select Case True runs the first case whose expression is True, so TsiInfo is left
            ' out only when IsDestinationNone is True.
            Select Case True
                Case TsiSetting.IsDestinationNone
                    HasTsiInfo = False

                Case Else
                    HasTsiInfo = True
            End Select

            If HasTsiInfo Then
                message.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If

            ' If more than one destination flag is True, the first in the order Abbr, GroupAbbr,
            ' Box wins. If none is True, no number element is written.
            If TsiSetting.IsDestinationAbbr Then
                message.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                message.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                message.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If
            message.Append("</Tsi>")

            Return message.ToString
        End Function

        ''' <summary>
        ''' Builds the same Tsi element as GetTsiSettingMessage, but wraps it in TsiConfiguration
        ''' and TsiConfiguration2 with no list or ArraySize, so it carries a single setting. A
        ''' change to the Tsi layout has to be made in both functions.
        ''' </summary>
        Public Shared Function GetTsi2SettingMessage(ByVal TsiSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting, _
                                                                ByVal MessageNamespace As String) As String
            Dim message As StringBuilder = New StringBuilder
            message.Append("<TsiConfiguration>")
            message.Append("<TsiConfiguration2>")
            message.Append("<Tsi>")
            message.Append(String.Format("<Index>{0}</Index>", TsiSetting.Index))
            message.Append(String.Format("<Destination>{0}</Destination>", TsiSetting.Destination))

            Dim HasTsiInfo As Boolean
            Select Case True
                Case TsiSetting.IsDestinationNone
                    HasTsiInfo = False

                Case Else
                    HasTsiInfo = True
            End Select

            If HasTsiInfo Then
                message.Append(String.Format("<TsiInfo>{0}</TsiInfo>", TsiSetting.TsiInfo))
            End If

            If TsiSetting.IsDestinationAbbr Then
                message.Append(String.Format("<AbbrNo>{0}</AbbrNo>", TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                message.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                message.Append(String.Format("<BoxNo>{0}</BoxNo>", TsiSetting.BoxNo))
            End If
            message.Append("</Tsi>")
            message.Append("</TsiConfiguration2>")
            message.Append("</TsiConfiguration>")

            Return message.ToString
        End Function

#End Region

#End Region

#Region "管理者設定（稼働設定）"

#Region "取得処理"

#Region "メッセージ生成関数"

        ''' <summary>
        ''' ArraySize comes from the collection's Count, and each item adds one WorkingDay element
        ''' with Day and a lowercased Enable. An empty collection gives ArraySize 0 and no
        ''' WorkingDay elements.
        ''' </summary>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection, _
                                                                        ByVal MessageNamespace As String) As String
            Dim message As StringBuilder = New StringBuilder
            message.Append("<WorkingDaySettingList>")
            message.Append(String.Format("<ArraySize>{0}</ArraySize>", WorkingDaySettingCollection.Count))
            Dim tmpWorkingDaySetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            For Each tmpWorkingDaySetting In WorkingDaySettingCollection
                message.Append("<WorkingDay>")
                message.Append(String.Format("<Day>{0}</Day>", tmpWorkingDaySetting.Day))
                message.Append(String.Format("<Enable>{0}</Enable>", tmpWorkingDaySetting.Enable.ToLower()))
                message.Append("</WorkingDay>")
            Next
            message.Append("</WorkingDaySettingList>")
            Return message.ToString()
        End Function

#End Region

#End Region

#End Region

#Region "管理者設定（Fax設定）"

        ''' <summary>
        ''' Writes the whole Fax element in a fixed order. When IsMonochrome is True,
        ''' SendReceiveMode is left out. Several values are read with ToLower or Boolean.Parse, so
        ''' those strings must be present.
        ''' </summary>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DataObjectV53.Device.AdminSetting.Permanent.CPermanentFax, _
                                                             ByVal MessageNamespace As String, _
                                                             ByVal IsMonochrome As Boolean) As String

            Dim message As StringBuilder = New StringBuilder

            message.Append("<Fax>")
            ' The FaxID name passes through ToSafeHtml, but the ID is inserted as stored.
            message.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
            message.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))
            message.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", PermanentFax.ReceiveInfoApportion))
            message.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", PermanentFax.SenderInfoApportion))

            'FaxSender
            message.Append("<FaxSender>")
            message.Append(String.Format("<Default>{0}</Default>", ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
            message.Append(String.Format("<Default2>{0}</Default2>", ToSafeHtml(PermanentFax.FaxSender.Default2)))
            message.Append(String.Format("<Default3>{0}</Default3>", ToSafeHtml(PermanentFax.FaxSender.Default3)))
            message.Append(String.Format("<Default4>{0}</Default4>", ToSafeHtml(PermanentFax.FaxSender.Default4)))
            message.Append("<FaxSenderInfoList>")
            message.Append(String.Format("<ArraySize>{0}</ArraySize>", PermanentFax.FaxSender.FaxSenderInfoList.Count))
            ' Index is written as i + 1, counting from 1 by position rather than from any stored
            ' value; the third entry gets Index 3.
            For i As Integer = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                message.Append("<FaxSenderInfo>")
                message.Append(String.Format("<Index>{0}</Index>", i + 1))
                ' Entry is lowercased first and then passed through ToSafeHtml.
                message.Append(String.Format("<Entry>{0}</Entry>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower())))
                message.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
                message.Append("</FaxSenderInfo>")
            Next
            message.Append("</FaxSenderInfoList>")
            message.Append("</FaxSender>")

            'CircuitParameter
            message.Append("<CircuitParameter>")
            message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.CircuitParameter.DialType))
            message.Append(String.Format("<ReceiveType>{0}</ReceiveType>", PermanentFax.CircuitParameter.ReceiveType))
            message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.CircuitParameter.NumberOfReceive))
            message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.CircuitParameter.TimeOfReceive))
            message.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", PermanentFax.CircuitParameter.NumberOfReDial))
            message.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", PermanentFax.CircuitParameter.IntervalOfReDial))
            message.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(), PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            message.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
            message.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            message.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))
            message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))
            message.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            message.Append("</CircuitParameter>")

            'SendReceiveMode
            If Not IsMonochrome Then
                ' This element appears only for non-monochrome devices and holds just the receive
                ' print permission.
                message.Append("<SendReceiveMode>")
                message.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", PermanentFax.SendReceiveMode.ReceivePrintPermission))
                message.Append("</SendReceiveMode>")
            End If

            'Function
            message.Append("<Function>")
            message.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", PermanentFax.FunctionInfo.InputTwiceSend))
            message.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", PermanentFax.FunctionInfo.InputTwiceRegistration))
            message.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", PermanentFax.FunctionInfo.DisplayDestinationCheck))
            ' The sender-auth password block is serialized and appended only when
            ' IsDisplayDestinationCheck is True. Otherwise Function ends after
            ' DisplayDestinationCheck.
            If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then
                Dim msg As String = CXmlSerializeUtility.GetSerializedXml(PermanentFax.FunctionInfo.SendAuthPassword, GetType(DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), MessageNamespace)
                message.Append(msg)
            End If
            message.Append("</Function>")

            'Forwarding
            message.Append("<Forwarding>")
            message.Append(String.Format("<LineType>{0}</LineType>", PermanentFax.Forwarding.LineType))
            'Condition
            If PermanentFax.Forwarding.Condition <> "None" Then
                ' Kind is written only when Condition is not "None". "Direct" adds To, "Abbr" or
                ' "Group" adds TargetNo, and any other kind adds nothing more. With Condition
                ' "None", Forwarding holds just LineType and Condition.
                message.Append(String.Format("<Kind>{0}</Kind>", PermanentFax.Forwarding.Kind))
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    'Direct
                    message.Append(String.Format("<To>{0}</To>", PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    'Abbr Or Group
                    message.Append(String.Format("<TargetNo>{0}</TargetNo>", PermanentFax.Forwarding.TargetNo))
                End If
            End If
            ' Condition is written last, after any Kind and target elements, and it is written in
            ' every case.
            message.Append(String.Format("<Condition>{0}</Condition>", PermanentFax.Forwarding.Condition))
            message.Append("</Forwarding>")

            'MultiLinesSetting
            message.Append("<MultiLinesSetting>")
            'CircuitParameter
            message.Append("<CircuitParameter>")
            message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            message.Append("</CircuitParameter>")

            'CircuitParameter3
            message.Append("<CircuitParameter3>")
            message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            ' IsEnable_OnOff chooses between the literal values On and Off for the third line.
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
                message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            message.Append("</CircuitParameter3>")

            'CircuitParameter4
            message.Append("<CircuitParameter4>")
            message.Append(String.Format("<DialType>{0}</DialType>", PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            message.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            message.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            ' Same On or Off choice for the fourth line.
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
                message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "On"))
            Else
                message.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", "Off"))
            End If
            message.Append("</CircuitParameter4>")

            'MultiLinesFunction
            message.Append("<Function>")
            ' PcFaxSetting3 and PcFaxSetting4 are always the fixed value None; only the first
            ' PcFaxSetting comes from the data object.
            message.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            message.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", "None"))
            message.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", "None"))
            ' The main NumberDisplay is written lowercased, while the third and fourth are written
            ' as On or Off.
            message.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower()))
            ' Boolean.Parse accepts "True" or "False" in any letter case, so "true" gives On. Any
            ' other text throws FormatException, and Nothing throws ArgumentNullException.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                message.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "On"))
            Else
                message.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", "Off"))
            End If
            ' NumberDisplay4 reads the same NumberDisplay value as NumberDisplay3, so the two
            ' always agree.
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                message.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "On"))
            Else
                message.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", "Off"))
            End If
            message.Append("</Function>")

            'LineSetting
            message.Append("<LineSetting>")
            ' The three line settings are written as stored, in line order 2, 3, 4.
            message.Append(String.Format("<Line2Setting>{0}</Line2Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            message.Append(String.Format("<Line3Setting>{0}</Line3Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            message.Append(String.Format("<Line4Setting>{0}</Line4Setting>", PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            message.Append("</LineSetting>")

            message.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            message.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            message.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", PermanentFax.MultiLinesSetting.MultiLinesFaxID4))

            message.Append("</MultiLinesSetting>")
            ' FaxSendCircuitSetting sits directly under Fax, after MultiLinesSetting has closed.
            message.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", PermanentFax.FaxSendCircuitSetting))

            message.Append("</Fax>")

            Return message.ToString()

        End Function

#End Region

#Region "Admin"

        ''' <summary>
        ''' Writes the Admin element from three text values, each passed through ToSafeHtml. The
        ''' namespace and isSSL arguments play no part in the output.
        ''' </summary>
        Public Shared Function GetPermanentSettingAdminMessage(ByVal Admin As DataObjectV53.Device.AdminSetting.Permanent.CAdmin, _
                                                               ByVal MessageNamespace As String, _
                                                               ByVal isSSL As Boolean) As String
            Dim message As StringBuilder = New StringBuilder

            message.Append("<Admin>")
            message.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(Admin.Name)))
            message.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", ToSafeHtml(Admin.InternalTelephone)))
            message.Append(String.Format("<Address>{0}</Address>", ToSafeHtml(Admin.Address)))
            message.Append("</Admin>")

            Return message.ToString()

        End Function

#End Region

    End Class

End Namespace
