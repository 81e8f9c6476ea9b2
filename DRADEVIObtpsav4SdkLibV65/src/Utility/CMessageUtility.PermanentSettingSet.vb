' Parses device-setting response messages, given as XML strings, into the SDK's permanent
' admin-setting data objects, with one shared function per setting area. Each function fills or
' replaces the object passed ByRef and reports success as a Boolean; the user list reports a count
' instead. Every function loads the message into an XmlDocument with external resource resolution
' turned off. It then deserializes a whole section with XmlSerializer, deserializes each matched
' entry separately, or copies single text values, adding copies to new or cleared collections. The
' functions share no state and need no call order; the registered prefix "m" is used by no
' expression, so the unprefixed XPath paths match only elements in no namespace. Some functions
' catch exceptions and return False or 0, while others let missing nodes and parse errors reach
' the caller.
Imports System
Imports System.Collections.Generic
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility
    Partial Public Class CMessageUtility


#Region "デバイス設定用メッセージ(Get用一部を除く)"

        ''' <summary>
        ''' IDCopyと共有
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Tsi"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetTsi(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef Tsi As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CTsi) As Boolean
            ' LoadXml sits outside the Try, so a malformed message throws to the caller instead of
            ' returning False.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim list As XmlNodeList
            Dim oTsiSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting
            Dim CTsiSettingObject As Object
            Dim node As XmlNode
            Dim tempNode As XmlNode
            Dim serializer As System.Xml.Serialization.XmlSerializer

            ' Only the first TsiConfiguration in document order is tested; when none exists the
            ' function returns True and leaves Tsi untouched.
            node = doc.SelectSingleNode("//TsiConfiguration")

            Try
                Dim TsiCount As Integer = 0
                Dim TsiCount2 As Integer = 0
                If Not node Is Nothing Then
                    'ID設定#1をTsiへ
                    Tsi.Enable = doc.SelectSingleNode("//TsiConfiguration/Enable/text()", m).Value
                    Tsi.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", m).Value
                    ' PrintAfterReceived is optional at this level, unlike in TsiConfiguration2,
                    ' where its text is required.
                    tempNode = doc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", m)
                    If Not tempNode Is Nothing Then
                        Tsi.PrintAfterReceived = tempNode.InnerText
                    End If
                    'TsiConfiguration2が存在する場合にパラメータ取得
                    tempNode = doc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", m)
                    If Not tempNode Is Nothing Then
                        ' TsiConfiguration2 is written in place, so Tsi must already hold that
                        ' object; a missing one throws and ends in False.
                        Tsi.TsiConfiguration2.Enable = doc.SelectSingleNode("//TsiConfiguration2/Enable/text()", m).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", m).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = doc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", m).Value

                        'ID設定#2をTsiへ
                        list = doc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        ' The list is replaced with a new collection rather than cleared, so the
                        ' old collection object keeps its entries while Tsi points to the new one.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiCollection

                        For Each tempTsi As XmlNode In list
                            oTsiSetting = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                            ' Destination and Index are required children of every Tsi entry; a
                            ' missing one throws on InnerText and ends the whole call with False.
                            oTsiSetting.Destination = tempTsi.SelectSingleNode("Destination", m).InnerText
                            oTsiSetting.Index = tempTsi.SelectSingleNode("Index", m).InnerText

                            '無い場合もあるため、Null チェック
                            node = tempTsi.SelectSingleNode("TsiInfo/text()", m)
                            ' An empty TsiInfo element counts as absent too, because text() finds
                            ' no node, and the default value stays.
                            If Not node Is Nothing Then
                                oTsiSetting.TsiInfo = node.Value
                            End If

                            ' When deserialization yields an object, it supersedes the values read
                            ' above. The entry's children are wrapped in a CTsiSetting root so
                            ' XmlSerializer can map them, and that wrapper name must match the
                            ' root the serializer expects for the type, or Deserialize throws. The
                            ' hand-read values survive only when Deserialize returns Nothing.
                            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            CTsiSettingObject = serializer.Deserialize(New StringReader("<CTsiSetting>" & tempTsi.InnerXml & "</CTsiSetting>"))
                            If Not CTsiSettingObject Is Nothing Then
                                oTsiSetting = CType(CTsiSettingObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            End If
                            'オブジェクト追加
                            Tsi.TsiConfiguration2.TsiList.Add(oTsiSetting.Copy())

                            TsiCount2 = TsiCount2 + 1 'TsiConfiguration2のデータ数カウント

                        Next
                    End If

                    'ID設定#1をTsiへ
                    list = doc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    ' The first list is rebuilt after the second one. Its path needs TsiList
                    ' directly under a TsiConfiguration element, so the Tsi entries of
                    ' TsiConfiguration2 are not mixed in.
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiCollection

                    ' Each entry goes through the same steps as the TsiConfiguration2 loop:
                    ' required Destination and Index, optional TsiInfo, then a full
                    ' deserialization that takes precedence.
                    For Each tempTsi As XmlNode In list
                        oTsiSetting = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                        oTsiSetting.Destination = tempTsi.SelectSingleNode("Destination", m).InnerText
                        oTsiSetting.Index = tempTsi.SelectSingleNode("Index", m).InnerText

                        '無い場合もあるため、Null チェック
                        node = tempTsi.SelectSingleNode("TsiInfo/text()", m)
                        If Not node Is Nothing Then
                            oTsiSetting.TsiInfo = node.Value
                        End If

                        serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        CTsiSettingObject = serializer.Deserialize(New StringReader("<CTsiSetting>" & tempTsi.InnerXml & "</CTsiSetting>"))
                        If Not CTsiSettingObject Is Nothing Then
                            oTsiSetting = CType(CTsiSettingObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If
                        'オブジェクト追加
                        Tsi.TsiList.Add(oTsiSetting.Copy())

                        TsiCount = TsiCount + 1 'TsiConfigurationのデータ数カウント

                    Next

                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        Public Overloads Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef CommonPaperHandling As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CCommonPaperHandling) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            ' No Try here: if there is no CommonPaperHandling element, node is Nothing and
            ' node.OuterXml throws to the caller; serializer errors propagate too.
            node = doc.SelectSingleNode("//CommonPaperHandling")

            Dim CommonPaperHandlingObject As Object
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CCommonPaperHandling))

            ' The first CommonPaperHandling element is deserialized whole. On success the caller's
            ' variable is pointed at the new object instead of updating the one passed in.
            CommonPaperHandlingObject = serializer.Deserialize(New StringReader(node.OuterXml))

            If Not CommonPaperHandlingObject Is Nothing Then
                CommonPaperHandling = CType(CommonPaperHandlingObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CCommonPaperHandling)
                Return True
            End If
            ' False is reached only when Deserialize returns Nothing.
            Return False
        End Function

        Public Overloads Shared Function SetFax(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef fax As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            ' Same pattern as SetCommonPaperHandling, applied to the first Fax element; a missing
            ' Fax element throws rather than returning False.
            node = doc.SelectSingleNode("//Fax")

            Dim faxobject As Object
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CPermanentFax))

            faxobject = serializer.Deserialize(New StringReader(node.OuterXml))

            If Not faxobject Is Nothing Then
                fax = CType(faxobject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CPermanentFax)
                Return True
            End If
            Return False
        End Function

        Public Overloads Shared Function SetFileListStamp(ByVal xmlMessage As String, _
                                   ByVal MessageNamespace As String, _
                                   ByRef FileListStamp As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            Dim doc As New XmlDocument
            Dim i As Integer = 0
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim list As XmlNodeList
            Dim node As XmlNode
            Dim FileStampObject As Object
            Dim oRegistFileStamp As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
            Dim serializer As System.Xml.Serialization.XmlSerializer
            Try
                list = doc.SelectNodes("//StampList/Stamp")
                ' The existing list is cleared in place before parsing, so FileListStamp and its
                ' RegistFileStampList must already exist, otherwise the Catch returns False. A
                ' message with no Stamp entries leaves the list empty and returns True.
                FileListStamp.RegistFileStampList.Clear()
                For Each tempNode As XmlNode In list
                    node = tempNode
                    oRegistFileStamp = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
                    serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    ' Each Stamp element is deserialized on its own from its OuterXml, so the
                    ' element name must match the root expected for CRegistFileStamp.
                    FileStampObject = serializer.Deserialize(New StringReader(node.OuterXml))
                    If Not FileStampObject Is Nothing Then
                        oRegistFileStamp = CType(FileStampObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' A Nothing result stops the loop and returns False, and the stamps
                        ' already added stay in the list.
                        Return False
                    End If
                    FileListStamp.RegistFileStampList.Add(oRegistFileStamp.Copy())
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        Public Overloads Shared Function SetScan(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef Scan As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CScan) As Boolean
            Dim doc As New XmlDocument
            ' doc2 is a scratch document for single ContentInfo fragments. PreserveWhitespace is
            ' set before any load, so whitespace-only text nodes of a fragment are kept when it is
            ' reloaded and written out again.
            Dim doc2 As New XmlDocument
            doc2.PreserveWhitespace = True
            doc2.XmlResolver = Nothing
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            ' Nothing in this function is caught: a missing Scan element, a failing
            ' deserialization or a missing ArraySize node throws to the caller.
            node = doc.SelectSingleNode("//Scan")

            Dim ScanObject As Object
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CScan))

            ' The whole Scan element is deserialized first. The lists below are then rebuilt from
            ' the XML by separate queries, replacing whatever the serializer put in them.
            ScanObject = serializer.Deserialize(New StringReader(node.OuterXml))

            If Not ScanObject Is Nothing Then
                Scan = CType(ScanObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CScan)

                Dim ContentList As XmlNodeList = doc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                Dim ContentObject As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting
                Dim ContentNode As XmlNode
                Dim szContent As String
                Scan.ContentSettingList = Nothing
                ' Each list gets a new collection, so an empty or absent ContentInfoList yields an
                ' empty list, not Nothing.
                Scan.ContentSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
                For Each ContentNode In ContentList
                    ContentObject = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    node = ContentNode
                    ' The fragment is reloaded into doc2 and deserialized from doc2.OuterXml
                    ' rather than directly from ContentNode.OuterXml.
                    doc2.LoadXml(ContentNode.OuterXml)
                    serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    ScanObject = serializer.Deserialize(New StringReader(doc2.OuterXml))
                    ContentObject = CType(ScanObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting)
                    szContent = ""
                    szContent = ContentObject.Content
                    ' XML parsing turns CR LF line ends into LF, so Content is converted back to
                    ' CR LF, but only when it holds no CR LF at all. For example, 'A' LF 'B'
                    ' becomes 'A' CR LF 'B', while text that already has one CR LF is left as it
                    ' is, even if it also has bare LF.
                    If Not szContent Is Nothing AndAlso _
                       szContent.Length > 0 AndAlso _
                       InStr(szContent, vbNewLine, CompareMethod.Binary) = 0 Then
                        szContent = szContent.Replace(vbLf, vbNewLine)
                    End If
                    ContentObject.Content = szContent

                    Scan.ContentSettingList.Add(ContentObject.Copy())
                Next

                ' Subject, prefix and suffix entries follow the same per-element deserialization
                ' into new collections, without the line-end handling used for content.
                Dim SubjectList As XmlNodeList = doc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Dim SubjectObject As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
                For Each SubjectNode As XmlNode In SubjectList
                    SubjectObject = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    ScanObject = serializer.Deserialize(New StringReader(SubjectNode.OuterXml))
                    SubjectObject = CType(ScanObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)

                    Scan.SubjectSettingList.Add(SubjectObject.Copy())
                Next

                Dim PrefixList As XmlNodeList = doc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Dim PrefixObject As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
                For Each PrefixNode As XmlNode In PrefixList
                    PrefixObject = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    ScanObject = serializer.Deserialize(New StringReader(PrefixNode.OuterXml))
                    PrefixObject = CType(ScanObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)

                    Scan.PrefixSettingList.Add(PrefixObject.Copy())
                Next

                Dim SuffixList As XmlNodeList = doc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Dim SuffixObject As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
                For Each SuffixNode As XmlNode In SuffixList
                    SuffixObject = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    ScanObject = serializer.Deserialize(New StringReader(SuffixNode.OuterXml))
                    SuffixObject = CType(ScanObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(SuffixObject.Copy())

                Next

                Dim pdfLangCount As Integer = 0
                node = doc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                ' ArraySize is required: a missing node throws on InnerText, and a non-numeric
                ' value throws in CInt.
                pdfLangCount = CInt(node.InnerText)
                ' ArraySize decides only whether the list is rebuilt; every SearchablePdfLanguage
                ' element is added regardless of the number. ArraySize 1 with three elements
                ' yields three entries, and ArraySize 0 leaves the list as the Scan
                ' deserialization produced it.
                If pdfLangCount > 0 Then
                    Dim SearchablePdfLanguageList As XmlNodeList = doc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Dim SearchablePdfLanguageObject As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
                    For Each SearchablePdfLanguageNode As XmlNode In SearchablePdfLanguageList
                        SearchablePdfLanguageObject = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                        serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        ScanObject = serializer.Deserialize(New StringReader(SearchablePdfLanguageNode.OuterXml))
                        SearchablePdfLanguageObject = CType(ScanObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)

                        Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguageObject.Copy())
                    Next
                End If

                'コンバータ(アドレス処理)．ScanをSDKレイアウトに変換する
                DRADEVIO.bt.psa.v4.SdkLibV65.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)

                ' True is returned only after the converter has run on the Scan with all its lists
                ' rebuilt.
                Return True
            End If
            ' False comes only when the Scan deserialization returns Nothing; the lists and the
            ' converter are skipped then.
            Return False
        End Function

        Public Overloads Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, _
                           ByVal MessageNamespace As String, _
                           ByRef HeaderFooterInf As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            Dim doc As New XmlDocument
            Dim i As Integer = 0
            doc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so a malformed message throws instead of returning
            ' False.
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim list As XmlNodeList
            Dim node As XmlNode
            Dim HeaderFooterStampObject As Object
            Dim oRegistHeaderFooterStamp As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Dim serializer As System.Xml.Serialization.XmlSerializer
            Try
                list = doc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' The list is cleared in place, like the stamp list, so HeaderFooterInf and its
                ' list must exist beforehand.
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each tempNode As XmlNode In list
                    ' Because the expression starts with //, it searches the whole document rather
                    ' than tempNode's subtree, and takes the i-th HeaderFooterStamp in document
                    ' order. So i has to advance exactly once per pass to stay in step with the
                    ' outer list. If Item(i) returns Nothing, node.OuterXml throws and the Catch
                    ' returns False.
                    node = tempNode.SelectNodes("//HeaderFooterStamp").Item(i)
                    oRegistHeaderFooterStamp = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
                    serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    HeaderFooterStampObject = serializer.Deserialize(New StringReader(node.OuterXml))
                    If Not HeaderFooterStampObject Is Nothing Then
                        oRegistHeaderFooterStamp = CType(HeaderFooterStampObject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        ' A Nothing result ends with False, and the entries already added stay in
                        ' the list.
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(oRegistHeaderFooterStamp.Copy())
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function

        Public Overloads Shared Function SetNetworkFax(ByVal xmlMessage As String, _
                                                          ByVal MessageNamespace As String, _
                                                          ByRef networkFax As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            ' Nothing here catches exceptions; parse errors and a Nothing networkFax reach the
            ' caller.
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' Without a NetworkFaxSetting, the type is recorded as "None", nothing else is read,
            ' and the call counts as success. networkFax and its NetworkFaxSetting are written in
            ' place, so they must already exist.
            If node Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            ' From here each value is required, read in order: error report, type, then
            ' compression. An absent or empty element has no text node and returns False, with the
            ' earlier values already written into networkFax.
            node = doc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If Not node Is Nothing Then
                networkFax.Report.NetworkFaxError = node.Value
            Else
                Return False
            End If

            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = node.Value
            Else
                Return False
            End If

            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If Not node Is Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = node.Value
            Else
                Return False
            End If

            ' Type-specific fields are read only for SipFax and IPAddressFax; any other Type
            ' returns True with just the three common values set. For example, Type SipFax with no
            ' PortNo stores the IP address and then returns False.
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                If Not node Is Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = node.Value
                Else
                    Return False
                End If

                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If Not node Is Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = node.Value
                Else
                    Return False
                End If
            End If

            ' The two type checks are separate Ifs, but TypeInfo holds a single value, so at most
            ' one branch runs.
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If Not node Is Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = node.Value
                Else
                    Return False
                End If

                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If Not node Is Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = node.Value
                Else
                    Return False
                End If
            End If

            Return True
        End Function

        Public Overloads Shared Function SetIFax(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef ifax As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            ' Same shape as SetFax for the first Ifax element: the caller's reference is replaced
            ' on success, and a missing Ifax throws.
            node = doc.SelectSingleNode("//Ifax")

            Dim ifaxobject As Object
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CPermanentIfax))

            ifaxobject = serializer.Deserialize(New StringReader(node.OuterXml))

            If Not ifaxobject Is Nothing Then
                ifax = CType(ifaxobject, DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CPermanentIfax)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' UserInfoCollectionにユーザーリストの結果を設定する
        ''' </summary>
        ''' <param name="xmlMessage">入力用結果のメッセージ</param>
        ''' <param name="MessageNamespace">入力用結果のメッセージのネームスペース</param>
        ''' <param name="UserInfoCollection">結果格納領域</param>
        ''' <returns> 処理したユーザー数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetUserList(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection) As Integer
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim m As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
            m.AddNamespace("m", MessageNamespace)

            ' The null check comes after LoadXml, so a malformed message throws even when there is
            ' no collection to fill; a Nothing collection returns 0.
            If UserInfoCollection Is Nothing Then
                Return CInt(0)
            End If

            Dim node As XmlNode
            Try
                ' The collection is appended to, not cleared. With two existing users and three
                ' AuthUserSetting elements, it ends with five entries and the function returns 3.
                Dim list As XmlNodeList = doc.SelectNodes("//AuthUserSetting")
                For Each tempNode As XmlNode In list
                    Dim userInfo As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo
                    ' Each AuthUserSetting fragment is passed to SetUserInfo with a fresh
                    ' CUserInfo; its return value is not checked, so the copy is added whatever it
                    ' reports.
                    CMessageUtility.SetUserInfo(tempNode.OuterXml, MessageNamespace, userInfo)
                    UserInfoCollection.Add(userInfo.Copy)
                Next
                'CountをReturn
                Return list.Count
            Catch ex As Exception
                node = Nothing
                ' Any exception returns 0, even though users added before the failure remain in
                ' the collection.
                Return CInt(0)
            End Try
        End Function

#End Region

    End Class
End Namespace
