' These shared functions copy device permanent-setting values out of an XML message string into
' the caller's data objects. Each loads the message into an XmlDocument with external resolution
' turned off and maps prefix "m" to the given namespace. Each then finds its section by descendant
' XPath and either reads single text nodes or hands element XML to XmlSerializer for the target
' type. List entries are deserialized one at a time and added as Copy() results to collections
' that are first replaced or cleared. Most report success as a Boolean; SetUserList returns a
' count instead.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Reflection

Namespace Utility


    Partial Public Class CMessageUtility

#Region "SetTsi"

        '----------------------------------------------------------------------------------------
        '処理概要：SyncTsiを設定
        '処理名　：SetTsi
        '戻り値　：True:成功    False:失敗
        'parm  　：xmlMessage；メッセージ　MessageNamespace：メッセージ用ネームスペース
        '---------------------------------------------------------------------------------------- 
        Public Shared Function SetTsi(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef Tsi As DataObjectV55.Device.AdminSetting.Permanent.CTsi) As Boolean
            ' Fills Tsi in three stages: the scalar values directly under TsiConfiguration, then
            ' the optional TsiConfiguration2 block with its own list, then the top-level TsiList.
            ' If no TsiConfiguration element exists anywhere, Tsi is left untouched and True is
            ' still returned.
            Dim DOM As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim txtNode As XmlNode
            Dim txtNode2 As XmlNode
            Dim TsiInfoNodes As XmlNodeList
            Dim TsiInfoNode As XmlNode
            Dim TsiSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting

            Dim serializer As XmlSerializer
            Dim retSerialize As Object

            Dim index As Integer
            Dim NodeList As XmlNodeList
            Dim Node As XmlNode
            Dim i As Integer

            ' With no resolver, LoadXml does not fetch external resources such as DTDs or entities
            ' referenced by the message.
            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            ' The XPath queries here use unprefixed names, so they match elements in no namespace;
            ' the "m" mapping is not used by any path in this file.
            nsmgr.AddNamespace("m", MessageNamespace)

            'SyncTsi
            txtNode = DOM.SelectSingleNode("//TsiConfiguration")

            ' LoadXml runs before this Try, so a malformed message throws to the caller rather
            ' than returning False.
            Try
                i = 0
                index = 0

                If txtNode IsNot Nothing Then
                    ' SelectSingleNode returns Nothing when Enable or NotExistSpecifiedBox has no
                    ' text, and .Value then throws. The Catch turns that into False, which makes
                    ' both values required. PrintAfterReceived below is optional.
                    Tsi.Enable = DOM.SelectSingleNode("//TsiConfiguration/Enable/text()", nsmgr).Value
                    Tsi.NotExistSpecifiedBox = DOM.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", nsmgr).Value
                    ' InnerText of the element is used, so an empty PrintAfterReceived element
                    ' yields "" instead of failing.
                    txtNode2 = DOM.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", nsmgr)
                    If Not txtNode2 Is Nothing Then
                        Tsi.PrintAfterReceived = txtNode2.InnerText
                    End If


                    ' *** TsiConfiguration2部分の設定値取得 ***
                    txtNode2 = DOM.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", nsmgr)
                    If Not txtNode2 Is Nothing Then
                        ' These "//TsiConfiguration2/..." paths search the whole document, not
                        ' relative to txtNode2. The first match in document order wins, and all
                        ' three values are required at this level.
                        Tsi.TsiConfiguration2.Enable = DOM.SelectSingleNode("//TsiConfiguration2/Enable/text()", nsmgr).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = DOM.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", nsmgr).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = DOM.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", nsmgr).Value

                        ' **TsiConfiguration2リストの取得 **
                        TsiInfoNodes = DOM.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        ' A new collection is created on each call, so entries from an earlier
                        ' call on the same Tsi object do not accumulate.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiCollection()
                        For Each TsiInfoNode In TsiInfoNodes  'TsiInfoNodeはTsiの配列
                            TsiSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting()

                            ' Destination and Index must be present on every Tsi entry. A missing
                            ' one throws, and the method returns False with the list only partly
                            ' built.
                            TsiSetting.Destination = TsiInfoNode.SelectSingleNode("Destination", nsmgr).InnerText
                            TsiSetting.Index = TsiInfoNode.SelectSingleNode("Index", nsmgr).InnerText

                            ' TsiInfo is optional. Because the path selects text(), an empty
                            ' TsiInfo element also leaves the property unset.
                            txtNode = TsiInfoNode.SelectSingleNode("TsiInfo/text()", nsmgr)
                            If Not (txtNode Is Nothing) Then
                                TsiSetting.TsiInfo = txtNode.Value
                            End If

                            ' The entry's children are wrapped in a <CTsiSetting> root and
                            ' deserialized. For example,
                            ' <Tsi><Destination>1</Destination><Index>0</Index></Tsi> becomes
                            ' "<CTsiSetting><Destination>1</Destination><Index>0</Index></CTsiSetting>".
                            ' A non-Nothing result replaces TsiSetting entirely, so the values
                            ' read by hand above survive only if Deserialize returns Nothing.
                            serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            retSerialize = serializer.Deserialize(New System.IO.StringReader("<CTsiSetting>" & TsiInfoNode.InnerXml & "</CTsiSetting>"))
                            If Not (retSerialize Is Nothing) Then
                                TsiSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            End If

                            ' A copy is stored, so the collection does not share the instance
                            ' built in this iteration.
                            Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())
                            index = index + 1
                        Next
                    End If
                    ' *** TsiConfiguration2部分の設定値取得 ***


                    'TsiListを取得
                    NodeList = DOM.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiCollection()
                    For Each Node In NodeList  'NodeはTsiの配列
                        TsiSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting

                        TsiSetting.Destination = Node.SelectSingleNode("Destination", nsmgr).InnerText
                        TsiSetting.Index = Node.SelectSingleNode("Index", nsmgr).InnerText

                        txtNode = Node.SelectSingleNode("TsiInfo/text()", nsmgr)
                        If Not (txtNode Is Nothing) Then
                            TsiSetting.TsiInfo = txtNode.Value
                        End If
                        ' Same wrap-and-deserialize step as the TsiConfiguration2 loop. An
                        ' unexpected root name or content makes XmlSerializer throw, which ends in
                        ' False.
                        serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        retSerialize = serializer.Deserialize(New System.IO.StringReader("<CTsiSetting>" & Node.InnerXml & "</CTsiSetting>"))
                        If Not (retSerialize Is Nothing) Then
                            TsiSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If
                        Tsi.TsiList.Add(TsiSetting.Copy())

                        i = i + 1
                    Next
                End If


                Return True
            Catch ex As Exception
                ' On failure, Tsi keeps whatever values and list entries were assigned before the
                ' exception.
                txtNode = Nothing
                Return False
            End Try
        End Function

        'Fax
        Public Shared Function SetFax(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef fax As DataObjectV55.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
            ' There is no Try here, so a missing Fax element (Nothing.OuterXml) and serializer
            ' errors both propagate to the caller. False is only possible when Deserialize returns
            ' Nothing.
            Dim DOM As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim serializer As XmlSerializer
            Dim retSerialize As Object

            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            'Fax
            Dim txtNode As XmlNode
            txtNode = DOM.SelectSingleNode("//Fax")
            serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.CPermanentFax))
            ' The whole first Fax element, including its own tag, is the serializer input.
            retSerialize = serializer.Deserialize(New System.IO.StringReader(txtNode.OuterXml))
            If Not (retSerialize Is Nothing) Then
                ' This rebinds the caller's variable to a newly built object; the object passed in
                ' is not modified.
                fax = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.CPermanentFax)

                Return True
            End If
            Return False
        End Function


        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef FileListStamp As DataObjectV55.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            ' Rebuilds FileListStamp.RegistFileStampList from every StampList/Stamp element in the
            ' message, deserializing each Stamp element's full XML as a CRegistFileStamp.
            Dim DOM As New XmlDocument
            Dim txtNode As XmlNode
            Dim nsmgr As XmlNamespaceManager

            Dim i As Integer
            Dim FileListStampInfoNodes As XmlNodeList
            Dim FileListStampInfoNode As XmlNode
            Dim ItemSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
            Dim serializer As XmlSerializer
            Dim retSerialize As Object

            i = 0
            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                FileListStampInfoNodes = DOM.SelectNodes("//StampList/Stamp") 'アイテムリスト
                ' The list is cleared before parsing. A failure partway through leaves it holding
                ' only the entries read so far. If the list itself is Nothing, Clear throws and
                ' the method returns False.
                FileListStamp.RegistFileStampList.Clear()

                For Each FileListStampInfoNode In FileListStampInfoNodes  'Stampの配列
                    txtNode = FileListStampInfoNode
                    ItemSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
                    serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    retSerialize = serializer.Deserialize(New System.IO.StringReader(txtNode.OuterXml))
                    If Not (retSerialize Is Nothing) Then
                        ItemSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' A Nothing result from any entry stops the loop and reports failure,
                        ' keeping the entries already added.
                        Return False
                    End If
                    FileListStamp.RegistFileStampList.Add(ItemSetting.Copy)
                    i = i + 1
                Next

                Return True

            Catch ex As Exception
                txtNode = Nothing
                Return False
            End Try
        End Function


        'Scan
        Public Shared Function SetScan(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef Scan As DataObjectV55.Device.AdminSetting.Permanent.CScan) As Boolean
            ' Deserializes the whole Scan element, then rebuilds its content, subject, prefix,
            ' suffix and searchable-PDF-language lists from separate XPath queries. Any lists the
            ' serializer produced are replaced, except the language list when ArraySize is not
            ' positive. No Try is used, so parse, lookup and conversion errors reach the caller.
            Dim DOM As New XmlDocument
            Dim retSerialize As Object

            Dim nsmgr As XmlNamespaceManager
            Dim txtNode As XmlNode
            Dim ContentSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CContentSetting
            Dim ContentNodes As XmlNodeList
            Dim ContentNode As XmlNode
            Dim SubjectSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
            Dim SubjectNodes As XmlNodeList
            Dim SubjectNode As XmlNode
            Dim PrefixSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
            Dim PrefixNodes As XmlNodeList
            Dim PrefixNode As XmlNode
            Dim SuffixSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
            Dim SuffixNodes As XmlNodeList
            Dim SuffixNode As XmlNode
            Dim SearchablePdfLanguageSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
            Dim SearchablePdfLanguageNodes As XmlNodeList
            Dim SearchablePdfLanguageNode As XmlNode
            Dim ContentNodesLength As Integer

            Dim serializer As XmlSerializer

            Dim DOM_TEMP As XmlDocument
            DOM_TEMP = New XmlDocument
            ' DOM_TEMP keeps whitespace as it appears in each ContentInfo string it reparses. DOM
            ' itself is loaded with default whitespace handling.
            DOM_TEMP.PreserveWhitespace = True
            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            'Scan
            txtNode = DOM.SelectSingleNode("//Scan")

            'シリアライズ
            serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.CScan))
            ' A missing Scan element makes txtNode Nothing, and this line then throws
            ' NullReferenceException.
            retSerialize = serializer.Deserialize(New System.IO.StringReader(txtNode.OuterXml))
            If Not (retSerialize Is Nothing) Then
                Scan = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.CScan)

                'ContentInfoList(メール件名候補)の取得
                ContentNodes = DOM.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' The content list is rebuilt from ContentInfoList/ContentInfo nodes rather than
                ' kept from the Scan deserialization.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection()

                For Each ContentNode In ContentNodes
                    ContentSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CContentSetting()

                    txtNode = ContentNode
                    ' Each ContentInfo is reparsed into DOM_TEMP, and DOM_TEMP's OuterXml becomes
                    ' the serializer input.
                    DOM_TEMP.LoadXml(ContentNode.OuterXml)
                    'シリアライズ
                    serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    retSerialize = serializer.Deserialize(New System.IO.StringReader(DOM_TEMP.OuterXml))
                    ' There is no Nothing check here. A Nothing result would make the
                    ' ContentSetting.Content read below throw.
                    ContentSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CContentSetting)
                    Dim incomingText As String = ""
                    incomingText = ContentSetting.Content
                    If Not (incomingText Is Nothing) AndAlso incomingText.Length > 0 Then
                        ' Line endings are changed only when the text has no CRLF at all. InStr
                        ' returns 0 when the text is not found. "a" & vbLf & "b" becomes "a" &
                        ' vbCrLf & "b". "a" & vbCrLf & "b" & vbLf & "c" is left unchanged, mixed
                        ' endings included.
                        If InStr(incomingText, vbCrLf) = 0 Then
                            incomingText = incomingText.Replace(vbLf, vbCrLf)
                        End If
                    End If
                    ' Nothing or empty Content is written back unchanged.
                    ContentSetting.Content = incomingText
                    Scan.ContentSettingList.Add(ContentSetting.Copy())
                Next

                'SubjectInfoList(件名)の取得
                SubjectNodes = DOM.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection

                For Each SubjectNode In SubjectNodes
                    SubjectSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()

                    'シリアライズ
                    serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    ' Each SubjectInfo element's full XML is deserialized without a Nothing check,
                    ' and a copy is appended.
                    retSerialize = serializer.Deserialize(New System.IO.StringReader(SubjectNode.OuterXml))
                    SubjectSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(SubjectSetting.Copy())
                Next

                'PrefixInfoList(接頭辞)の取得
                PrefixNodes = DOM.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection()

                For Each PrefixNode In PrefixNodes
                    PrefixSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()

                    'シリアライズ
                    serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    ' Same per-element deserialize-and-copy pattern for prefixes.
                    retSerialize = serializer.Deserialize(New System.IO.StringReader(PrefixNode.OuterXml))
                    PrefixSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(PrefixSetting.Copy())
                Next

                'SuffixInfoList(接尾辞)の取得
                SuffixNodes = DOM.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection

                For Each SuffixNode In SuffixNodes
                    SuffixSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()

                    'シリアライズ
                    serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    ' Same pattern for suffixes.
                    retSerialize = serializer.Deserialize(New System.IO.StringReader(SuffixNode.OuterXml))
                    SuffixSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(SuffixSetting.Copy())
                Next

                ' SearchablePdfLanguageInfoList(言語候補リスト)の取得
                ContentNodesLength = 0

                ' ArraySize is required. If it is missing, txtNode is Nothing and this throws. If
                ' it is not numeric, CInt throws.
                txtNode = DOM.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                ContentNodesLength = CInt(txtNode.InnerText)
                ' ArraySize only gates the rebuild; it is not compared with the node count.
                ' ArraySize 2 with three SearchablePdfLanguage nodes still loads all three. With 0
                ' or less, the list from the Scan deserialization is kept.
                If ContentNodesLength > 0 Then
                    SearchablePdfLanguageNodes = DOM.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection

                    For Each SearchablePdfLanguageNode In SearchablePdfLanguageNodes

                        SearchablePdfLanguageSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage

                        'シリアライズ
                        serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        retSerialize = serializer.Deserialize(New System.IO.StringReader(SearchablePdfLanguageNode.OuterXml))
                        SearchablePdfLanguageSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguageSetting.Copy())

                    Next
                End If
                ' This runs only on the success path, after every list has been rebuilt, and
                ' receives the fully populated Scan.
                Call SdkLibV55.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)
                Return True
            End If
            Return False
        End Function

        'メール・履歴送信スキャン_ヘッダー情報
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, _
                                    ByVal MessageNamespace As String, _
                                    ByRef HeaderFooterInf As DataObjectV55.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
            ' Rebuilds HeaderFooterInf.HeaderFooterStampList from
            ' HeaderFooter/HeaderFooterStampList/HeaderFooterStamp, deserializing each stamp as a
            ' CHeaderFooterStamp. Like SetFileListStamp, it clears first and stops with False on
            ' the first failure.
            Dim DOM As New XmlDocument
            Dim txtNode As XmlNode
            Dim nsmgr As XmlNamespaceManager

            Dim i As Integer
            Dim HeaderFooterInfoNodes As XmlNodeList
            Dim HeaderFooterInfoNode As XmlNode
            Dim ItemSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Dim serializer As XmlSerializer
            Dim retSerialize As Object

            i = 0
            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                HeaderFooterInfoNodes = DOM.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp") 'アイテムリスト
                ' Clearing first means a failed call leaves a partial list. A Nothing list throws
                ' here and yields False.
                HeaderFooterInf.HeaderFooterStampList.Clear()

                For Each HeaderFooterInfoNode In HeaderFooterInfoNodes  'HeaderFooterStampの配列
                    ' "//HeaderFooterStamp" is evaluated from the document root, not from the loop
                    ' node. Item(i) picks the i-th HeaderFooterStamp in document order, and i
                    ' advances once per loop. On the second pass (i = 1), the second
                    ' HeaderFooterStamp anywhere in the message is used. Item returns Nothing past
                    ' the end, and OuterXml then throws into the Catch.
                    txtNode = HeaderFooterInfoNode.SelectNodes("//HeaderFooterStamp").Item(i)
                    ItemSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
                    serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    retSerialize = serializer.Deserialize(New System.IO.StringReader(txtNode.OuterXml))
                    If Not (retSerialize Is Nothing) Then
                        ItemSetting = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(ItemSetting.Copy)
                    i = i + 1
                Next

                Return True

            Catch ex As Exception
                txtNode = Nothing
                Return False
            End Try
        End Function

        'NetworkFax
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef networkFax As DataObjectV55.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
            ' Reads network fax values one text node at a time rather than through XmlSerializer.
            ' A missing required value returns False at once, leaving earlier fields already
            ' written. There is no Try, so a Nothing networkFax or sub-object throws to the
            ' caller.
            Dim DOM As New XmlDocument
            Dim nsmgr As XmlNamespaceManager

            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            'NetworkFax
            Dim txtNode As XmlNode
            'NetworkFaxSetting, NetworkFaxInfoCollectionは未設定の場合が存在　設定値は取得できているべき
            ''但しNetworkFaxSettingの内容は取得できていない可能性もあり
            txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' A message without NetworkFaxSetting counts as success. Only TypeInfo is set, to
            ' "None", and no other field is touched.
            If txtNode Is Nothing Then
                'NetworkFaxの設定が無い場合は、正常値としてNone
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            '以下は取得エラーのキャッチのため
            txtNode = DOM.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If Not txtNode Is Nothing Then
                networkFax.Report.NetworkFaxError = txtNode.Value  'Networkのエラー情報
            Else
                Return False
            End If

            ' Type decides which branch below applies, so it is read before the type-specific
            ' values.
            txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If Not txtNode Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = txtNode.Value
            Else
                Return False
            End If

            ' CompressMono is required for every type.
            txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If Not txtNode Is Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = txtNode.Value
            Else
                Return False
            End If


            '選択されたタイプによりこの先の接点の存在有無が異なる
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                ''SipFaxを選択
                txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                ' For SipFax, both IpAddress and PortNo must have text.
                If Not txtNode Is Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = txtNode.Value
                Else
                    Return False
                End If

                txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If Not txtNode Is Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = txtNode.Value
                Else
                    Return False
                End If
            End If

            ' For IPAddressFax, CompatibleSetting and ColorPermission are required. Any other Type
            ' value succeeds after the three common fields.
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                ''IPAddressFaxを選択
                txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If Not txtNode Is Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = txtNode.Value '有効/無効
                Else
                    Return False
                End If


                txtNode = DOM.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If Not txtNode Is Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = txtNode.Value '使用する/しないValue
                Else
                    Return False
                End If
            End If

            Return True
        End Function

        'Ifax
        Public Shared Function SetIFax(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef ifax As DataObjectV55.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean
            ' Same pattern as SetFax: the first Ifax element is deserialized whole and rebinds the
            ' caller's ifax. A missing element or serializer error throws to the caller.
            Dim DOM As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim retSerialize As Object

            Dim serializer As XmlSerializer

            DOM.XmlResolver = Nothing
            DOM.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(DOM.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            'Ifax
            Dim txtNode2 As XmlNode
            txtNode2 = DOM.SelectSingleNode("//Ifax")

            'シリアライズ
            serializer = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.Permanent.CPermanentIfax))
            ' A missing Ifax element makes txtNode2 Nothing, and this line throws.
            retSerialize = serializer.Deserialize(New System.IO.StringReader(txtNode2.OuterXml))
            If Not (retSerialize Is Nothing) Then
                ifax = CType(retSerialize, DataObjectV55.Device.AdminSetting.Permanent.CPermanentIfax)
                Return True
            End If
            Return False
        End Function
#End Region


        'SetUserList
#Region "SetUserList"
        ''' <summary>
        ''' GetUserListメッセージの内容を、CUserInfoCollectionに設定する
        ''' </summary>
        ''' <param name="xmlMessage">GetUserListメッセージ</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <param name="UserInfoCollection">ユーザーリストを格納するコレクション</param>
        ''' <returns>取得件数</returns>
        ''' <remarks>SDK Lib V55未満と同じ関数</remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef UserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection) As Integer
            ' Appends one CUserInfo per AuthUserSetting element to the existing collection without
            ' clearing it. Each user is filled by SetUserInfo, which receives that element's XML
            ' and the same namespace.
            Dim document As System.Xml.XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim userNodes As XmlNodeList, userNode As XmlNode
            Dim userCount As Integer
            Dim userInfo As DataObjectV55.Device.UserAuth.CUserInfo

            document = New XmlDocument
            document.XmlResolver = Nothing
            ' Parsing happens before the Nothing check, so malformed XML throws even when no
            ' collection is passed.
            document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' With no collection to fill, 0 is returned and nothing is parsed further.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                userNodes = document.SelectNodes("//AuthUserSetting")
                For Each userNode In userNodes
                    userInfo = New DataObjectV55.Device.UserAuth.CUserInfo
                    ' No result from SetUserInfo is inspected here; a copy is appended after every
                    ' call.
                    SetUserInfo(userNode.OuterXml, MessageNamespace, userInfo)

                    UserInfoCollection.Add(userInfo.Copy())
                Next
                ' The count is the number of matched elements, not the collection size. A
                ' collection already holding 2 users, given a message with 3, ends with 5 and
                ' returns 3.
                userCount = userNodes.Count

            Catch ex As Exception
                userNode = Nothing
                ' On an exception the return is 0, even though users added before the failure stay
                ' in the collection.
                userCount = 0
            End Try

            Return userCount

        End Function
#End Region


    End Class
End Namespace
