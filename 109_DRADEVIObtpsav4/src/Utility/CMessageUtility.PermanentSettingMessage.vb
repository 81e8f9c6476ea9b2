' Builds the XML text fragments that describe a device's permanent admin settings, such as scan,
' weekly timer, TSI, working days, fax and administrator data, from the setting objects given to
' each Shared function. Most functions append element strings to a StringBuilder in a fixed order,
' and every list they write starts with an ArraySize element holding the item count. The
' abbreviated scan function works differently: it removes members that are unchanged from an older
' copy, serializes the result with CXmlSerializeUtility, parses it, inserts ArraySize elements and
' renames the tags. The fax function also serializes one sub-object through CXmlSerializeUtility.
' The functions share no state, so they can be called in any order.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace Utility

    ''' <summary>
    ''' メッセージ作成時に有用な機能を提供するためのユーティリティクラス
    ''' </summary>
    Partial Public Class CMessageUtility

#Region "サービスでの使用を想定したもの"

#Region "本体に適用可能なリフレクションを附与したい場合"
        ''' <summary>
        ''' Scan関連省略形式メッセージの生成(ImageLog情報での利用や各パーミッショングループでの設定対象項目の確認)
        ''' </summary>
        ''' <param name="Scan">メッセージ生成対象のScan情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>Scan関連省略形式メッセージ</returns>
        ''' <remarks>[2008.11.06]設計書FC-005-000-08No.23にもとづき実装(基本的にGetPermanentSettingScanMessageと同じ)
        ''' ScanToUsb以外 変更された項目を実際の設定項目名と同じにする</remarks>
        Public Shared Function GetPermanentSettingAbbrScanMessage(ByVal Scan As CScan, ByVal oldScan As CScan, ByVal MessageNamespace As String) As String
            ' All pruning and line-break substitution below is applied to the object returned by
            ' Scan.Copy, and oldScan is used only as the reference for the Equals comparisons.
            Dim ablScan As CScan = Scan.Copy

            'NodeListを賭して取得したNodeにメスを入れるためには，OwnerDcoumentが作成したDocumentを参照している必要がある
            Dim xmlDoc As XmlDocument
            Dim xmlNamespace As XmlNamespaceManager
            Dim nodeList As XmlNodeList

            Dim sizeElement As XmlElement
            Dim parentNode As XmlNode
            Dim useArray As Boolean = False
            Dim intLoop As Integer
            Dim returnMessage As String

            ' The random generator is seeded from the current tick count reduced below
            ' Int32.MaxValue, so Convert.ToInt32 cannot overflow.
            Dim DT As DateTime = System.DateTime.Now
            Dim rHasher As Random =
                New Random(Convert.ToInt32(DT.Ticks Mod Int32.MaxValue))
            ' 改行と無効文字にマッチしない文字列
            Dim LFPlaceHolder As String = "#0A0D" &
                rHasher.Next().ToString & ";"

            ' Members set to Nothing here are the ones left out of the abbreviated message. Some
            ' are always cleared, and the setting lists and ScanDefault are cleared only when they
            ' equal the matching member of oldScan.
            With ablScan
                .CompactPdfQuality = Nothing
                .CompressJpeg = Nothing
                .CompressMono = Nothing
                .PrintInSending = Nothing
                .ScanFunction = Nothing
                .ScanToUsb = Nothing

                ' A changed content list is kept whole, not only the changed entries, and any CrLf
                ' inside an entry's Content is replaced by the placeholder so the text goes
                ' through serialization as one unbroken run.
                If .ContentSettingList.Equals(oldScan.ContentSettingList) Then
                    .ContentSettingList = Nothing
                Else
                    For intLoop = 0 To .ContentSettingList.Count - 1 ' 改行文字が含まれる可能性
                        With .ContentSettingList(intLoop)
                            ' Entries whose Content is Nothing or empty are skipped, so the Length
                            ' and InStr checks never run on a null string.
                            If (Not .Content Is Nothing) AndAlso
                                (.Content.Length > 0) AndAlso
                                (InStr(.Content, ControlChars.CrLf) > 0) Then
                                .Content = .Content.Replace(ControlChars.CrLf, LFPlaceHolder)
                            End If
                        End With
                    Next intLoop
                End If

                ' The prefix, subject and suffix lists are not marked as used here even when they
                ' differ; they mark the message as used only later, if their Info elements turn up
                ' in the parsed XML.
                If .PrefixSettingList.Equals(oldScan.PrefixSettingList) Then
                    .PrefixSettingList = Nothing
                End If

                If .SubjectSettingList.Equals(oldScan.SubjectSettingList) Then
                    .SubjectSettingList = Nothing
                End If

                If .SuffixSettingList.Equals(oldScan.SuffixSettingList) Then
                    .SuffixSettingList = Nothing
                End If

                ' ScanDefault has no ArraySize handling, so a change to it is the only non-list
                ' change that sets useArray directly.
                If .ScanDefault.Equals(oldScan.ScanDefault) Then
                    .ScanDefault = Nothing
                Else
                    useArray = True 'Not Equalsを満たせたら追加するようにする
                End If

                ' The searchable PDF language list is always dropped, whatever its value in either
                ' object.
                .SearchablePdfLanguageList = Nothing
            End With

            ' The pruned object is serialized into the message namespace, and the resulting string
            ' is what the rest of the method edits.
            returnMessage = CXmlSerializeUtility.GetSerializedXml( _
                ablScan, GetType(CScan), MessageNamespace)

            ' The placeholder is swapped back to CrLf in the serialized string, before that string
            ' is parsed, so the parsed content text holds real line breaks again.
            returnMessage = returnMessage.Replace(LFPlaceHolder, ControlChars.CrLf)

            'Xmlのロードを確保
            xmlDoc = New XmlDocument
            ' PreserveWhitespace keeps whitespace-only text and the restored line breaks in the
            ' document, so the InnerXml read later carries them through unchanged.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.LoadXml(returnMessage)

            '名前空間の強制設定
            xmlNamespace = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespace.AddNamespace("m", MessageNamespace)

            ' Errors inside this block are rethrown after the cleanup in Finally. A failure in
            ' LoadXml happens before the block and also propagates.
            Try
                '配列要素（別名）にArraySizeタグ挿入
                nodeList = xmlDoc.SelectNodes("//ContentInfo")
                ' The ArraySize element is inserted as the first child of the parent of the first
                ' ContentInfo node, so it comes before every item. For example, three ContentInfo
                ' nodes give ArraySize 3 ahead of the three items. The same is repeated below for
                ' subject, prefix and suffix entries.
                If nodeList.Count > 0 Then
                    ' All matches are assumed to share one parent; only the first node's parent
                    ' receives the ArraySize, while the count covers every match in the document.
                    parentNode = nodeList(0).ParentNode
                    sizeElement = xmlDoc.CreateElement("ArraySize")
                    sizeElement.InnerText = CType(nodeList.Count, Int32).ToString
                    parentNode.InsertBefore(sizeElement, parentNode.FirstChild)
                    useArray = True
                End If
                ' Finding any SubjectInfo node is enough to set useArray, so a changed subject
                ' list makes the message non-empty even when ScanDefault is unchanged.
                nodeList = xmlDoc.SelectNodes("//SubjectInfo")
                If nodeList.Count > 0 Then
                    parentNode = nodeList(0).ParentNode
                    sizeElement = xmlDoc.CreateElement("ArraySize")
                    sizeElement.InnerText = CType(nodeList.Count, Int32).ToString
                    parentNode.InsertBefore(sizeElement, parentNode.FirstChild)
                    useArray = True
                End If
                nodeList = xmlDoc.SelectNodes("//PrefixInfo")
                If nodeList.Count > 0 Then
                    parentNode = nodeList(0).ParentNode
                    sizeElement = xmlDoc.CreateElement("ArraySize")
                    sizeElement.InnerText = CType(nodeList.Count, Int32).ToString
                    parentNode.InsertBefore(sizeElement, parentNode.FirstChild)
                    useArray = True
                End If
                nodeList = xmlDoc.SelectNodes("//SuffixInfo")
                If nodeList.Count > 0 Then
                    parentNode = nodeList(0).ParentNode
                    sizeElement = xmlDoc.CreateElement("ArraySize")
                    sizeElement.InnerText = CType(nodeList.Count, Int32).ToString
                    parentNode.InsertBefore(sizeElement, parentNode.FirstChild)
                    useArray = True
                End If

                ' useArray is true when ScanDefault differed or at least one of the four list
                ' kinds produced nodes; otherwise the method returns an empty string to show that
                ' nothing reportable changed.
                If useArray Then
                    'ルート直下のタグをScanに変更
                    returnMessage = "<Scan>" & _
                            xmlDoc.SelectSingleNode("//Scan").InnerXml & _
                            "</Scan>"

                    ' "Setting" becomes "Info" inside the tags only; text values stay as they are.
                    returnMessage = System.Text.RegularExpressions.Regex.Replace(returnMessage, "<[^>]*>", Function(m) m.Value.Replace("Setting", "Info"))
                Else
                    ' Callers get an empty string, not Nothing, when no setting differs.
                    returnMessage = ""

                End If

            Catch ex As Exception
                ' A plain Throw keeps the original stack trace of the exception.
                Throw
            Finally
                'すべてのオブジェクトを解放
                xmlDoc = Nothing
                nodeList = Nothing
                xmlNamespace = Nothing
                parentNode = Nothing
                sizeElement = Nothing
                ablScan = Nothing

            End Try

            ' When an exception is rethrown this line is never reached, so callers get either the
            ' finished message or the exception, never a partial string.
            Return returnMessage

        End Function
#End Region

        ''' <summary>
        ''' WeeklyTimer恒久設定情報からメッセージを生成します
        ''' </summary>
        ''' <param name="WeeklyTimer">恒久設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>メッセージ</returns>
        Public Shared Function GetPermanentSettingWeeklyTimerMessage(ByVal WeeklyTimer As CWeeklyTimer, ByVal MessageNamespace As String) As String
            ' Builds the weekly timer element by hand, with child elements in a fixed order.
            ' Enable values, except the one under LearningSetting, are lower-cased before they are
            ' written.
            Dim msgWeeklyTimer As New System.Text.StringBuilder
            Dim i As Integer
            Dim cnt As Integer = 0
            Dim setting As CWeeklyTimerSetting

            msgWeeklyTimer.Append("<WeeklyTimer>")
            msgWeeklyTimer.Append(String.Format("<Enable>{0}</Enable>", WeeklyTimer.Enable.ToLower()))
            ' OffPowerMode is written only when the timer is enabled, so a disabled timer produces
            ' an element without it.
            If WeeklyTimer.IsEnable Then
                msgWeeklyTimer.Append(String.Format("<OffPowerMode>{0}</OffPowerMode>", WeeklyTimer.OffPowerMode))
            End If
            'ArraySizeを求める
            For Each setting In WeeklyTimer.WeeklyTimerSettingList
                If setting.IsEditFlag Then
                    cnt += 1
                End If
            Next
            msgWeeklyTimer.Append("<WeeklyTimerSettingList>")
            msgWeeklyTimer.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                    cnt))
            ' Emits the edited entries in list order. For example, seven entries with edit flags
            ' on the second and fifth give ArraySize 2 followed by those two WeeklyTimerSetting
            ' elements.
            For i = 0 To WeeklyTimer.WeeklyTimerSettingList.Count - 1
                setting = WeeklyTimer.WeeklyTimerSettingList(i)
                If setting.IsEditFlag Then
                    msgWeeklyTimer.Append("<WeeklyTimerSetting>")
                    msgWeeklyTimer.Append(String.Format("<Enable>{0}</Enable>", _
                    setting.Enable.ToLower()))
                    msgWeeklyTimer.Append(String.Format("<Week>{0}</Week>", _
                    setting.Week))
                    msgWeeklyTimer.Append("<OnTime>")
                    msgWeeklyTimer.Append(String.Format("<Hour>{0}</Hour>", _
                    setting.OnTime.Hour))
                    msgWeeklyTimer.Append(String.Format("<Minute>{0}</Minute>", _
                    setting.OnTime.Minute))
                    msgWeeklyTimer.Append("</OnTime>")
                    msgWeeklyTimer.Append("<OffTime>")
                    msgWeeklyTimer.Append(String.Format("<Hour>{0}</Hour>", _
                    setting.OffTime.Hour))
                    msgWeeklyTimer.Append(String.Format("<Minute>{0}</Minute>", _
                    setting.OffTime.Minute))
                    msgWeeklyTimer.Append("</OffTime>")
                    msgWeeklyTimer.Append("</WeeklyTimerSetting>")
                End If
            Next
            msgWeeklyTimer.Append("</WeeklyTimerSettingList>")
            ' LunchTime and OverTime are always written, whatever the value of the timer's own
            ' Enable.
            msgWeeklyTimer.Append("<LunchTime>")
            msgWeeklyTimer.Append(String.Format("<Enable>{0}</Enable>", _
                    WeeklyTimer.LunchTime.Enable.ToLower()))
            msgWeeklyTimer.Append("<OnTime>")
            msgWeeklyTimer.Append(String.Format("<Hour>{0}</Hour>", _
            WeeklyTimer.LunchTime.OnTime.Hour))
            msgWeeklyTimer.Append(String.Format("<Minute>{0}</Minute>", _
            WeeklyTimer.LunchTime.OnTime.Minute))
            msgWeeklyTimer.Append("</OnTime>")
            msgWeeklyTimer.Append("<OffTime>")
            msgWeeklyTimer.Append(String.Format("<Hour>{0}</Hour>", _
            WeeklyTimer.LunchTime.OffTime.Hour))
            msgWeeklyTimer.Append(String.Format("<Minute>{0}</Minute>", _
            WeeklyTimer.LunchTime.OffTime.Minute))
            msgWeeklyTimer.Append("</OffTime>")
            msgWeeklyTimer.Append("</LunchTime>")
            msgWeeklyTimer.Append("<OverTime>")
            msgWeeklyTimer.Append(String.Format("<Enable>{0}</Enable>", _
            WeeklyTimer.OverTime.Enable.ToLower()))
            ' The overtime password goes through ToSafeHtml, while the other timer values are
            ' inserted into the markup as they are.
            msgWeeklyTimer.Append(String.Format("<Password>{0}</Password>", _
            ToSafeHtml(WeeklyTimer.OverTime.Password)))
            msgWeeklyTimer.Append("</OverTime>")
            msgWeeklyTimer.Append("<LearningSetting>")
            ' Unlike the other Enable values, LearningSetting.Enable is written without ToLower,
            ' so its text keeps whatever case the object holds.
            msgWeeklyTimer.Append(String.Format("<Enable>{0}</Enable>", _
                    WeeklyTimer.LearningSetting.Enable))
            msgWeeklyTimer.Append(String.Format("<AutoAdjustmentLevel>{0}</AutoAdjustmentLevel>", _
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel))
            ' UsageDataClear is included only when IsUsageDataClear is true, so the element is
            ' present only in that case.
            If WeeklyTimer.LearningSetting.IsUsageDataClear Then
                msgWeeklyTimer.Append(String.Format("<UsageDataClear>{0}</UsageDataClear>", _
                        WeeklyTimer.LearningSetting.UsageDataClear))
            End If
            msgWeeklyTimer.Append("</LearningSetting>")
            msgWeeklyTimer.Append("</WeeklyTimer>")

            Return msgWeeklyTimer.ToString
        End Function

        ''' <summary>
        ''' Tsi恒久設定情報からメッセージを生成します
        ''' </summary>
        ''' <param name="Tsi">恒久設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>メッセージ</returns>
        Public Shared Function GetPermanentSettingTsiMessage(ByVal Tsi As CTsi, ByVal MessageNamespace As String) As String
            Dim msgTsi As New System.Text.StringBuilder
            Dim setting As CTsiSetting

            ' Writes the TSI configuration with every entry of TsiList; unlike the weekly timer,
            ' there is no edit-flag filter, so ArraySize is the full list count.
            msgTsi.Append("<TsiConfiguration>")

            msgTsi.Append(String.Format("<Enable>{0}</Enable>", Tsi.Enable.ToLower()))
            msgTsi.Append(String.Format("<NotExistSpecifiedBox>{0}</NotExistSpecifiedBox>", Tsi.NotExistSpecifiedBox))
            msgTsi.Append("<TsiList>")
            msgTsi.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                    Tsi.TsiList.Count))
            ' Each entry is produced by GetTsiSettingMessage, so the element layout of a single
            ' Tsi is defined in one place for this list.
            For Each setting In Tsi.TsiList
                msgTsi.Append(GetTsiSettingMessage(setting, MessageNamespace))
            Next
            msgTsi.Append("</TsiList>")
            msgTsi.Append("</TsiConfiguration>")

            Return msgTsi.ToString()

        End Function
        ''' <summary>
        ''' Tsi恒久設定情報からメッセージを生成します
        ''' </summary>
        ''' <param name="TsiSetting">恒久設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>メッセージ</returns>
        Public Overloads Shared Function GetTsiSettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String
            ' Writes one Tsi element: Index and Destination always, TsiInfo unless the destination
            ' is none, and then at most one target number.
            Dim msgTsiSetting As New System.Text.StringBuilder
            msgTsiSetting.Append("<Tsi>")
            msgTsiSetting.Append(String.Format("<Index>{0}</Index>", _
            TsiSetting.Index))
            msgTsiSetting.Append(String.Format("<Destination>{0}</Destination>", _
            TsiSetting.Destination))
            If Not TsiSetting.IsDestinationNone Then
                msgTsiSetting.Append(String.Format("<TsiInfo>{0}</TsiInfo>", _
                TsiSetting.TsiInfo))
            End If
            ' The destination checks are tested in order, abbreviated, then group abbreviated,
            ' then box, and only the first one that is true writes a number element; if none are
            ' true, no number is written.
            If TsiSetting.IsDestinationAbbr Then
                msgTsiSetting.Append(String.Format("<AbbrNo>{0}</AbbrNo>", _
                TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                msgTsiSetting.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", _
                TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                msgTsiSetting.Append(String.Format("<BoxNo>{0}</BoxNo>", _
                TsiSetting.BoxNo))
            End If
            msgTsiSetting.Append("</Tsi>")

            Return msgTsiSetting.ToString()
        End Function
        ''' <summary>
        ''' Tsi恒久設定情報からメッセージを生成します
        ''' </summary>
        ''' <param name="TsiSetting">恒久設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>メッセージ</returns>
        Public Overloads Shared Function GetTsi2SettingMessage(ByVal TsiSetting As CTsiSetting, ByVal MessageNamespace As String) As String
            ' Produces the same Tsi element layout as GetTsiSettingMessage, but wrapped in
            ' TsiConfiguration and TsiConfiguration2 so the result describes a single entry on its
            ' own. The two bodies are separate copies, so a change to one must be repeated in the
            ' other.
            Dim msgTsiSetting As New System.Text.StringBuilder
            msgTsiSetting.Append("<TsiConfiguration>")
            msgTsiSetting.Append("<TsiConfiguration2>")
            msgTsiSetting.Append("<Tsi>")
            msgTsiSetting.Append(String.Format("<Index>{0}</Index>", _
            TsiSetting.Index))
            msgTsiSetting.Append(String.Format("<Destination>{0}</Destination>", _
            TsiSetting.Destination))
            If Not TsiSetting.IsDestinationNone Then
                msgTsiSetting.Append(String.Format("<TsiInfo>{0}</TsiInfo>", _
                TsiSetting.TsiInfo))
            End If
            If TsiSetting.IsDestinationAbbr Then
                msgTsiSetting.Append(String.Format("<AbbrNo>{0}</AbbrNo>", _
                TsiSetting.AbbrNo))
            ElseIf TsiSetting.IsDestinationGroupAbbr Then
                msgTsiSetting.Append(String.Format("<GroupAbbrNo>{0}</GroupAbbrNo>", _
                TsiSetting.GroupAbbrNo))
            ElseIf TsiSetting.IsDestinationBox Then
                msgTsiSetting.Append(String.Format("<BoxNo>{0}</BoxNo>", _
                TsiSetting.BoxNo))
            End If
            msgTsiSetting.Append("</Tsi>")
            msgTsiSetting.Append("</TsiConfiguration2>")
            msgTsiSetting.Append("</TsiConfiguration>")

            Return msgTsiSetting.ToString()
        End Function
        ''' <summary>
        ''' 稼動日設定情報のメッセージ部を生成します
        ''' </summary>
        ''' <param name="WorkingDaySettingCollection">稼働日設定の情報がセットされた稼働日設定collection</param>
        ''' <param name="MessageNamespace">当メッセージに有効なネームスペース</param>
        ''' <returns>稼動日設定の情報を表すメッセージ部</returns>
        ''' <remarks>データ種別が "WorkingDay" のとき呼び出されます
        ''' [2008.11.13]['08秋冬モデル FC-004-000-08 No.26 CMessageUtility.vb- (15)対応]
        ''' </remarks>
        Public Shared Function GetWorkingDaySettingListMessage(ByVal WorkingDaySettingCollection As CWorkingDaySettingCollection, ByVal MessageNamespace As String) As String
            ' ArraySize is the full collection count, and every working day is written with its
            ' Day and its lower-cased Enable, in collection order.
            Dim msgWorkingDaySettingList As New System.Text.StringBuilder

            Dim setting As CWorkingDay

            msgWorkingDaySettingList.Append("<WorkingDaySettingList>")
            msgWorkingDaySettingList.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                    WorkingDaySettingCollection.Count))
            For Each setting In WorkingDaySettingCollection
                msgWorkingDaySettingList.Append("<WorkingDay>")
                msgWorkingDaySettingList.Append(String.Format("<Day>{0}</Day>", _
                    setting.Day))
                msgWorkingDaySettingList.Append(String.Format("<Enable>{0}</Enable>", _
                    setting.Enable.ToLower))
                msgWorkingDaySettingList.Append("</WorkingDay>")
            Next setting

            msgWorkingDaySettingList.Append("</WorkingDaySettingList>")

            Return msgWorkingDaySettingList.ToString
        End Function
#End Region

#Region "Permanent Setting Fax Message (V4.0)"
        ''' <summary>
        ''' 漢字プリント対応機種 Fax恒久設定情報からメッセージを生成します
        ''' </summary>
        ''' <param name="PermanentFax">恒久設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>メッセージ</returns>
        Public Shared Function GetPermanentSettingFaxMessage(ByVal PermanentFax As DataObjectV54.Device.AdminSetting.Permanent.CPermanentFax, ByVal MessageNamespace As String, ByVal IsMonochrome As Boolean) As String
            ' Builds the fax element in a fixed order: ID and information, sender data, circuit
            ' parameters, send and receive mode, functions, forwarding, multi-line settings and
            ' the send circuit setting.
            Dim msgPermanentFax As New System.Text.StringBuilder
            Dim i As Integer
            Dim setting As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword

            msgPermanentFax.Append("<Fax>")

            'FaxID
            'Fax Information
            msgPermanentFax.Append(String.Format("<FaxID><ID>{0}</ID><Name>{1}</Name></FaxID>", _
                PermanentFax.FaxID.ID, ToSafeHtml(PermanentFax.FaxID.Name)))
            msgPermanentFax.Append(String.Format("<Information><Tti>{0}</Tti><FontHeight>{1}</FontHeight><PrintReceiversName>{2}</PrintReceiversName><Rti>{3}</Rti></Information>", _
            PermanentFax.Information.Tti, PermanentFax.Information.FontHeight, _
            PermanentFax.Information.PrintReceiversName, PermanentFax.Information.Rti))
            'Fax Receive/Sender Info Apportion
            msgPermanentFax.Append(String.Format("<ReceiveInfoApportion>{0}</ReceiveInfoApportion>", _
            PermanentFax.ReceiveInfoApportion))
            ' Both apportion values are written as their raw property text.
            msgPermanentFax.Append(String.Format("<SenderInfoApportion>{0}</SenderInfoApportion>", _
            PermanentFax.SenderInfoApportion))
            'FaxSender
            msgPermanentFax.Append("<FaxSender>")
            'Fax Sender
            msgPermanentFax.Append(String.Format("<Default>{0}</Default>", _
            ToSafeHtml(PermanentFax.FaxSender.DefaultVal)))
            msgPermanentFax.Append(String.Format("<Default2>{0}</Default2>", _
            ToSafeHtml(PermanentFax.FaxSender.Default2)))
            msgPermanentFax.Append(String.Format("<Default3>{0}</Default3>", _
            ToSafeHtml(PermanentFax.FaxSender.Default3)))
            msgPermanentFax.Append(String.Format("<Default4>{0}</Default4>", _
            ToSafeHtml(PermanentFax.FaxSender.Default4)))
            msgPermanentFax.Append("<FaxSenderInfoList>")
            ' ArraySize equals the sender list count, since every sender entry is written with no
            ' filter.
            msgPermanentFax.Append(String.Format("<ArraySize>{0}</ArraySize>", _
                PermanentFax.FaxSender.FaxSenderInfoList.Count))
            For i = 0 To PermanentFax.FaxSender.FaxSenderInfoList.Count - 1
                msgPermanentFax.Append("<FaxSenderInfo>")
                ' Index is derived from the loop position, not from the entry, so it is one-based.
                ' For example, the third entry is written with Index 3.
                msgPermanentFax.Append(String.Format("<Index>{0}</Index>", _
                    i + 1))
                ' Entry is lower-cased first and the result then goes through ToSafeHtml.
                msgPermanentFax.Append(String.Format("<Entry>{0}</Entry>", _
                    ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Entry.ToLower())))
                msgPermanentFax.Append(String.Format("<Name>{0}</Name>", _
                    ToSafeHtml(PermanentFax.FaxSender.FaxSenderInfoList(i).Name)))
                msgPermanentFax.Append("</FaxSenderInfo>")
            Next
            msgPermanentFax.Append("</FaxSenderInfoList>")
            msgPermanentFax.Append("</FaxSender>")
            'Circuit Parameter
            msgPermanentFax.Append("<CircuitParameter>")
            msgPermanentFax.Append(String.Format("<DialType>{0}</DialType>", _
            PermanentFax.CircuitParameter.DialType))
            msgPermanentFax.Append(String.Format("<ReceiveType>{0}</ReceiveType>", _
            PermanentFax.CircuitParameter.ReceiveType))
            msgPermanentFax.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", _
            PermanentFax.CircuitParameter.NumberOfReceive))
            msgPermanentFax.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", _
            PermanentFax.CircuitParameter.TimeOfReceive))
            msgPermanentFax.Append(String.Format("<NumberOfReDial>{0}</NumberOfReDial>", _
            PermanentFax.CircuitParameter.NumberOfReDial))
            msgPermanentFax.Append(String.Format("<IntervalOfReDial>{0}</IntervalOfReDial>", _
            PermanentFax.CircuitParameter.IntervalOfReDial))
            ' OuterTelephone.Sound, AutoCircuitChange and AnsweringDevice are lower-cased, while
            ' the other circuit values are written as stored.
            msgPermanentFax.Append(String.Format("<OuterTelephone><Sound>{0}</Sound><CallTime>{1}</CallTime></OuterTelephone>", _
            PermanentFax.CircuitParameter.OuterTelephone.Sound.ToLower(), PermanentFax.CircuitParameter.OuterTelephone.CallTime))
            msgPermanentFax.Append(String.Format("<AutoCircuitChange>{0}</AutoCircuitChange>", _
            PermanentFax.CircuitParameter.AutoCircuitChange.ToLower()))
            msgPermanentFax.Append(String.Format("<TelFaxVoiceCheck>{0}</TelFaxVoiceCheck>", _
            PermanentFax.CircuitParameter.TelFaxVoiceCheck))
            'AnsweringDevice
            msgPermanentFax.Append(String.Format("<AnsweringDevice>{0}</AnsweringDevice>", _
            PermanentFax.CircuitParameter.AnsweringDevice.ToLower()))

            'CircuitMonitorSound
            msgPermanentFax.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable><ReceiveVolume>{1}</ReceiveVolume><SendVolume>{2}</SendVolume></CircuitMonitorSound>", _
            PermanentFax.CircuitParameter.CircuitMonitorSound.Enable, PermanentFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, _
            PermanentFax.CircuitParameter.CircuitMonitorSound.SendVolume))

            msgPermanentFax.Append(String.Format("<ExternalPhoneSeparation>{0}</ExternalPhoneSeparation>", _
                PermanentFax.CircuitParameter.ExternalPhoneSeparation))
            msgPermanentFax.Append("</CircuitParameter>")
            'Send Receive Mode
            'Monochrome
            If Not IsMonochrome Then
                ' The send and receive mode block is written only for non-monochrome devices; with
                ' IsMonochrome true the element is left out entirely.
                msgPermanentFax.Append("<SendReceiveMode>")
                msgPermanentFax.Append(String.Format("<ReceivePrintPermission>{0}</ReceivePrintPermission>", _
                PermanentFax.SendReceiveMode.ReceivePrintPermission))
                msgPermanentFax.Append("</SendReceiveMode>")
            End If
            'Function
            msgPermanentFax.Append("<Function>")
            msgPermanentFax.Append(String.Format("<InputTwiceSend>{0}</InputTwiceSend>", _
            PermanentFax.FunctionInfo.InputTwiceSend))
            msgPermanentFax.Append(String.Format("<InputTwiceRegistration>{0}</InputTwiceRegistration>", _
            PermanentFax.FunctionInfo.InputTwiceRegistration))
            msgPermanentFax.Append(String.Format("<DisplayDestinationCheck>{0}</DisplayDestinationCheck>", _
            PermanentFax.FunctionInfo.DisplayDestinationCheck))
            'SendAuthenticationPassword
            If PermanentFax.FunctionInfo.IsDisplayDestinationCheck Then
                ' The send authentication password is serialized with CXmlSerializeUtility in the
                ' message namespace and appended as it is, but only when IsDisplayDestinationCheck
                ' is true.
                setting = PermanentFax.FunctionInfo.SendAuthPassword
                Dim msgSendAuthenticationPassword As String
                msgSendAuthenticationPassword = _
                    CXmlSerializeUtility.GetSerializedXml(setting, _
                                                      GetType(DataObjectV54.Device.AdminSetting.Permanent.Parameter.CSendAuthPassword), _
                                                      MessageNamespace)
                msgPermanentFax.Append(msgSendAuthenticationPassword)
            End If
            msgPermanentFax.Append("</Function>")
            'Forwarding
            msgPermanentFax.Append("<Forwarding>")
            msgPermanentFax.Append(String.Format("<LineType>{0}</LineType>", _
            PermanentFax.Forwarding.LineType))
            ' Kind and its target are written only when Condition is not the literal "None", while
            ' Condition itself is always written last inside Forwarding.
            If PermanentFax.Forwarding.Condition <> "None" Then
                msgPermanentFax.Append(String.Format("<Kind>{0}</Kind>", _
                    PermanentFax.Forwarding.Kind))
                ' A Direct kind writes To, an Abbr or Group kind writes TargetNo, and any other
                ' Kind value writes neither.
                If PermanentFax.Forwarding.Kind = "Direct" Then
                    msgPermanentFax.Append(String.Format("<To>{0}</To>", _
                        PermanentFax.Forwarding.ToInfo))
                ElseIf PermanentFax.Forwarding.Kind = "Abbr" Or PermanentFax.Forwarding.Kind = "Group" Then
                    msgPermanentFax.Append(String.Format("<TargetNo>{0}</TargetNo>", _
                        PermanentFax.Forwarding.TargetNo))
                End If
            End If
            msgPermanentFax.Append(String.Format("<Condition>{0}</Condition>", _
                PermanentFax.Forwarding.Condition))
            msgPermanentFax.Append("</Forwarding>")
            'Multi Lines Setting
            msgPermanentFax.Append("<MultiLinesSetting>")
            msgPermanentFax.Append("<CircuitParameter>")
            msgPermanentFax.Append(String.Format("<DialType>{0}</DialType>", _
            PermanentFax.MultiLinesSetting.CircuitParameter.DialType))
            msgPermanentFax.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", _
            PermanentFax.MultiLinesSetting.CircuitParameter.NumberOfReceive))
            msgPermanentFax.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", _
            PermanentFax.MultiLinesSetting.CircuitParameter.TimeOfReceive))
            msgPermanentFax.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
            PermanentFax.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable))
            msgPermanentFax.Append("</CircuitParameter>")
            msgPermanentFax.Append("<CircuitParameter3>")
            msgPermanentFax.Append(String.Format("<DialType>{0}</DialType>", _
            PermanentFax.MultiLinesSetting.CircuitParameter3.DialType))
            msgPermanentFax.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", _
            PermanentFax.MultiLinesSetting.CircuitParameter3.NumberOfReceive))
            msgPermanentFax.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", _
            PermanentFax.MultiLinesSetting.CircuitParameter3.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff Then
                msgPermanentFax.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                "On"))
            Else
                msgPermanentFax.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                "Off"))
            End If
            msgPermanentFax.Append("</CircuitParameter3>")
            msgPermanentFax.Append("<CircuitParameter4>")
            msgPermanentFax.Append(String.Format("<DialType>{0}</DialType>", _
            PermanentFax.MultiLinesSetting.CircuitParameter4.DialType))
            msgPermanentFax.Append(String.Format("<NumberOfReceive>{0}</NumberOfReceive>", _
            PermanentFax.MultiLinesSetting.CircuitParameter4.NumberOfReceive))
            msgPermanentFax.Append(String.Format("<TimeOfReceive>{0}</TimeOfReceive>", _
            PermanentFax.MultiLinesSetting.CircuitParameter4.TimeOfReceive))
            If PermanentFax.MultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff Then
                msgPermanentFax.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                "On"))
            Else
                msgPermanentFax.Append(String.Format("<CircuitMonitorSound><Enable>{0}</Enable></CircuitMonitorSound>", _
                "Off"))
            End If
            msgPermanentFax.Append("</CircuitParameter4>")
            msgPermanentFax.Append("<Function>")
            msgPermanentFax.Append(String.Format("<PcFaxSetting>{0}</PcFaxSetting>", _
            PermanentFax.MultiLinesSetting.MultiLinesFunction.PcFaxSetting))
            ' PcFaxSetting3 and PcFaxSetting4 are always written as the fixed value None.
            msgPermanentFax.Append(String.Format("<PcFaxSetting3>{0}</PcFaxSetting3>", _
            "None"))
            msgPermanentFax.Append(String.Format("<PcFaxSetting4>{0}</PcFaxSetting4>", _
            "None"))
            ' NumberDisplay is written lower-cased. Boolean.Parse then reads the same text to
            ' derive NumberDisplay3 and NumberDisplay4, so "True" gives "true", On and On. A value
            ' that is not True or False makes Boolean.Parse throw, and no message is produced.
            msgPermanentFax.Append(String.Format("<NumberDisplay>{0}</NumberDisplay>", _
            PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay.ToLower()))
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                msgPermanentFax.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", _
                "On"))
            Else
                msgPermanentFax.Append(String.Format("<NumberDisplay3>{0}</NumberDisplay3>", _
                "Off"))
            End If
            If Boolean.Parse(PermanentFax.MultiLinesSetting.MultiLinesFunction.NumberDisplay) Then
                msgPermanentFax.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", _
                "On"))
            Else
                msgPermanentFax.Append(String.Format("<NumberDisplay4>{0}</NumberDisplay4>", _
                "Off"))
            End If
            msgPermanentFax.Append("</Function>")
            msgPermanentFax.Append("<LineSetting>")
            ' The three line settings and the three multi-line fax IDs are written as their raw
            ' property text.
            msgPermanentFax.Append(String.Format("<Line2Setting>{0}</Line2Setting>", _
            PermanentFax.MultiLinesSetting.LineSetting.Line2Setting))
            msgPermanentFax.Append(String.Format("<Line3Setting>{0}</Line3Setting>", _
            PermanentFax.MultiLinesSetting.LineSetting.Line3Setting))
            msgPermanentFax.Append(String.Format("<Line4Setting>{0}</Line4Setting>", _
            PermanentFax.MultiLinesSetting.LineSetting.Line4Setting))
            msgPermanentFax.Append("</LineSetting>")
            msgPermanentFax.Append(String.Format("<MultiLinesFaxID>{0}</MultiLinesFaxID>", _
                PermanentFax.MultiLinesSetting.MultiLinesFaxID))
            msgPermanentFax.Append(String.Format("<MultiLinesFaxID3>{0}</MultiLinesFaxID3>", _
                PermanentFax.MultiLinesSetting.MultiLinesFaxID3))
            msgPermanentFax.Append(String.Format("<MultiLinesFaxID4>{0}</MultiLinesFaxID4>", _
                PermanentFax.MultiLinesSetting.MultiLinesFaxID4))
            msgPermanentFax.Append("</MultiLinesSetting>")
            'Fax Send Circuit Setting
            msgPermanentFax.Append(String.Format("<FaxSendCircuitSetting>{0}</FaxSendCircuitSetting>", _
            PermanentFax.FaxSendCircuitSetting))

            msgPermanentFax.Append("</Fax>")

            Return msgPermanentFax.ToString
        End Function
#End Region


#Region "Permanent Setting Admin Message (v5.4)"
        ''' <summary>
        ''' Permanent Setting Admin Message Part
        ''' </summary>
        Public Shared Function GetPermanentSettingAdminMessage(Admin As DataObjectV54.Device.AdminSetting.Permanent.CAdmin, _
                                                               MessageNamespace As String, _
                                                               isSSL As Boolean) As String
            ' Writes the administrator's name, internal telephone and address, each passed through
            ' ToSafeHtml, in that fixed order.
            Dim msgAdmin As New System.Text.StringBuilder

            msgAdmin.Append("<Admin>")
            msgAdmin.Append(String.Format("<Name>{0}</Name>", _
                                          ToSafeHtml(Admin.Name)))
            msgAdmin.Append(String.Format("<InternalTelephone>{0}</InternalTelephone>", _
                                          ToSafeHtml(Admin.InternalTelephone)))
            msgAdmin.Append(String.Format("<Address>{0}</Address>", _
                                          ToSafeHtml(Admin.Address)))
            msgAdmin.Append("</Admin>")

            Return msgAdmin.ToString
        End Function
#End Region
    End Class
End Namespace
