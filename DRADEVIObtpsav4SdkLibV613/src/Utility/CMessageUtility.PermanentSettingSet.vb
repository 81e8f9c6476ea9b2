' Converts XML reply messages into the permanent admin-setting objects of the data-object library.
' Each Shared function loads the message string into its own XmlDocument, finds a section with a
' document-wide '//' XPath, and fills the caller's ByRef object, either by reading single text
' nodes or by running XmlSerializer over a node's XML. List sections are rebuilt by deserializing
' each child element on its own and adding a Copy() of the result to a fresh or cleared
' collection. The functions share no state, so they can be called in any order on the same
' message. Each registers the 'm' prefix for MessageNamespace, but no XPath uses it, so the
' unprefixed paths match only elements that have no namespace.
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Converter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Tsi"
        ''' <summary>
        ''' Fills Tsi from a TsiConfiguration section and returns True without touching Tsi when the
        ''' message has no TsiConfiguration element. A missing required node makes SelectSingleNode
        ''' return Nothing, and the exception from reading .Value is caught, so the function returns
        ''' False with Tsi possibly half updated. LoadXml runs before the Try, so malformed XML
        ''' reaches the caller as an exception instead.
        ''' </summary>
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                       ByRef Tsi As DataObjectV613.Device.AdminSetting.Permanent.CTsi) As Boolean


            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim TsiSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting
            Dim nsmgr As XmlNamespaceManager
            Dim tmpNode As XmlNode
            Dim tmpNodes As XmlNodeList

            Dim Ids As Integer = 0
            Dim Ids2 As Integer = 0

            ' Clearing the resolver keeps LoadXml from fetching external DTDs or entities that the
            ' message might reference.
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' This probe sits outside the Try and decides whether anything is read at all.
            Dim foundNode As Xml.XmlNode = Document.SelectSingleNode("//TsiConfiguration")

            Try

                If foundNode IsNot Nothing Then

                    ' Enable and NotExistSpecifiedBox are required. If either element is absent or
                    ' empty, there is no text node, .Value is read on Nothing, and the catch
                    ' returns False.
                    Tsi.Enable = Document.SelectSingleNode("//TsiConfiguration/Enable/text()", nsmgr).Value
                    Tsi.NotExistSpecifiedBox = Document.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", nsmgr).Value

                    ' PrintAfterReceived is optional at this level and read through InnerText, so
                    ' an empty element gives an empty string instead of failing.
                    tmpNode = Document.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", nsmgr)
                    If tmpNode IsNot Nothing Then
                        Tsi.PrintAfterReceived = tmpNode.InnerText
                    End If


                    ' The second configuration block is optional; when it is absent,
                    ' Tsi.TsiConfiguration2 keeps whatever values it already held.
                    tmpNode = Document.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", nsmgr)
                    If tmpNode IsNot Nothing Then
                        ' These paths restart with //TsiConfiguration2, so they match the first
                        ' such element anywhere in the document. Unlike the outer block,
                        ' PrintAfterReceived is required here and fails the call when missing.
                        Tsi.TsiConfiguration2.Enable = Document.SelectSingleNode("//TsiConfiguration2/Enable/text()", nsmgr).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = Document.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", nsmgr).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = Document.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", nsmgr).Value
                        tmpNodes = Document.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        ' The collection is replaced rather than cleared, so a collection object
                        ' the caller still holds from before keeps its old entries.
                        Tsi.TsiConfiguration2.TsiList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiCollection()
                        For Each node As Xml.XmlNode In tmpNodes
                            TsiSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting()
                            ' Destination and Index are required on every entry, so a Tsi element
                            ' lacking either throws and the whole call returns False; TsiInfo is
                            ' optional.
                            TsiSetting.Destination = node.SelectSingleNode("Destination", nsmgr).InnerText
                            TsiSetting.Index = node.SelectSingleNode("Index", nsmgr).InnerText
                            foundNode = node.SelectSingleNode("TsiInfo/text()", nsmgr)
                            If foundNode IsNot Nothing Then
                                TsiSetting.TsiInfo = foundNode.Value
                            End If
                            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            ' Re-wraps the Tsi element's children under a root named CTsiSetting,
                            ' the class name, which the serializer expects as root unless the type
                            ' maps another name. When this yields an object, it replaces the
                            ' hand-filled TsiSetting entirely, so the three values read above only
                            ' remain if Deserialize returns Nothing.
                            Dim retObj As Object = serializer.Deserialize(New StringReader("<CTsiSetting>" + node.InnerXml + "</CTsiSetting>"))
                            If retObj IsNot Nothing Then
                                TsiSetting = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            End If
                            ' Entries keep document order; for example, three Tsi elements give a
                            ' list of three copies in that order.
                            Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())
                            Ids2 = Ids2 + 1
                        Next
                    End If

                    ' This path requires TsiList directly under an element named TsiConfiguration,
                    ' so the entries of TsiConfiguration2/TsiList never end up in Tsi.TsiList,
                    ' even though they sit inside the same section.
                    tmpNodes = Document.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Tsi.TsiList = Nothing
                    ' The list is rebuilt unconditionally: a section with no Tsi entries leaves
                    ' Tsi.TsiList as a new, empty collection.
                    Tsi.TsiList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiCollection()
                    For Each node As Xml.XmlNode In tmpNodes
                        TsiSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting()
                        TsiSetting.Destination = node.SelectSingleNode("Destination", nsmgr).InnerText
                        TsiSetting.Index = node.SelectSingleNode("Index", nsmgr).InnerText
                        foundNode = node.SelectSingleNode("TsiInfo/text()", nsmgr)
                        If foundNode IsNot Nothing Then
                            TsiSetting.TsiInfo = foundNode.Value
                        End If
                        Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        ' Same per-entry wrapping and replacement as in the TsiConfiguration2 loop
                        ' above.
                        Dim retObj As Object = serializer.Deserialize(New StringReader("<CTsiSetting>" + node.InnerXml + "</CTsiSetting>"))
                        If retObj IsNot Nothing Then
                            TsiSetting = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If
                        Tsi.TsiList.Add(TsiSetting.Copy())
                        Ids = Ids + 1
                    Next
                End If

                Return True
            Catch ex As Exception
                foundNode = Nothing
                ' Earlier values are not restored, so fields and lists assigned before the failure
                ' stay changed.
                Return False
            End Try
        End Function
#End Region

#Region "User Paper Tray Info"
        ''' <summary>
        ''' Replaces CommonPaperHandling with the object deserialized from the first
        ''' CommonPaperHandling element in the message. Nothing is caught here: a missing element
        ''' leaves tmpNode as Nothing and OuterXml throws to the caller, and XmlSerializer raises
        ''' InvalidOperationException when the element does not fit the type's mapping.
        ''' </summary>
        Public Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                       ByRef CommonPaperHandling As DataObjectV613.Device.AdminSetting.Permanent.CCommonPaperHandling) As Boolean

            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim nsmgr As XmlNamespaceManager
            Dim tmpNode As XmlNode
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            tmpNode = Document.SelectSingleNode("//CommonPaperHandling")
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.CCommonPaperHandling))
            ' OuterXml passes the element itself, so its name must be the root that
            ' CCommonPaperHandling is mapped to.
            Dim retObj As Object = serializer.Deserialize(New StringReader(tmpNode.OuterXml))
            If retObj IsNot Nothing Then
                ' The caller's ByRef variable is repointed to the new object; the instance that
                ' was passed in is not modified.
                CommonPaperHandling = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.CCommonPaperHandling)
            Else
                Return False
            End If
            Return True
        End Function
#End Region

#Region "Fax"
        ''' <summary>
        ''' Follows the same pattern for the first Fax element, producing a CPermanentFax that
        ''' replaces the caller's object; a missing element throws to the caller.
        ''' </summary>
        Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                      ByRef fax As DataObjectV613.Device.AdminSetting.Permanent.CPermanentFax) As Boolean

            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim nsmgr As XmlNamespaceManager
            Dim tmpNode As XmlNode
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' The '//' search takes the first element named Fax at any depth in document order,
            ' wherever it appears in the message.
            tmpNode = Document.SelectSingleNode("//Fax")
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.CPermanentFax))
            Dim retObj As Object = serializer.Deserialize(New StringReader(tmpNode.OuterXml))
            If retObj IsNot Nothing Then
                fax = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.CPermanentFax)
            Else
                Return False
            End If
            Return True
        End Function
#End Region

#Region "ファイル入力時スタンプ"
        ''' <summary>
        ''' Refills FileListStamp.RegistFileStampList with one CRegistFileStamp per StampList/Stamp
        ''' element, in document order. The object and its list are kept and cleared, not replaced,
        ''' so a reference the caller holds to the list sees the new contents.
        ''' </summary>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                 ByRef FileListStamp As DataObjectV613.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim StampInfo As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
            Dim StampInfoNoList As Integer = 0
            Dim nsmgr As XmlNamespaceManager
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim stampNode As XmlNode

            Try
                ' Matches Stamp elements under any StampList in the document; with no matches, the
                ' list ends up empty and True is returned.
                Dim StampNodeList As XmlNodeList = Document.SelectNodes("//StampList/Stamp")
                FileListStamp.RegistFileStampList.Clear()
                For Each StampListNode As Xml.XmlNode In StampNodeList
                    ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                    stampNode = StampListNode
                    StampInfo = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp()
                    Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    ' Each Stamp element is deserialized as its own root, so its name must match
                    ' the root that CRegistFileStamp maps to.
                    Dim retObj As Object = serializer.Deserialize(New StringReader(stampNode.OuterXml))
                    If retObj IsNot Nothing Then
                        StampInfo = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' Returning here leaves the stamps already added in the list, so a False
                        ' result can come with a partly filled list.
                        Return False
                    End If
                    FileListStamp.RegistFileStampList.Add(StampInfo.Copy())
                    StampInfoNoList = StampInfoNoList + 1
                Next
                Return True
            Catch ex As Exception
                stampNode = Nothing
                Return False
            End Try
        End Function
#End Region

#Region "Scan"
        ''' <summary>
        ''' Deserializes the first Scan element into a new CScan, rebuilds its five lists element by
        ''' element, adjusts line breaks in the content text, and finally passes the result to
        ''' CAddressConverter.SetToScanSettingFromSdk. Nothing is caught, so a missing Scan element,
        ''' a missing or non-numeric ArraySize, or a list entry the serializer rejects all surface
        ''' as exceptions. False is returned only when the first Deserialize yields Nothing.
        ''' </summary>
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                       ByRef Scan As DataObjectV613.Device.AdminSetting.Permanent.CScan) As Boolean

            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim DocumentLocal As System.Xml.XmlDocument = New System.Xml.XmlDocument()

            ' Whitespace is kept in the per-entry document, so spaces and line breaks in the
            ' ContentInfo text survive the reload below.
            DocumentLocal.PreserveWhitespace = True

            Dim ContentSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSetting
            Dim NewContentString As String
            Dim PrefixSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
            Dim SearchablePdfLanguage As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
            Dim SubjectSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
            Dim SuffixSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
            Dim JobInfoLangNum As Integer
            Dim nsmgr As XmlNamespaceManager
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As Xml.XmlNode = Document.SelectSingleNode("//Scan")
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.CScan))
            Dim retObj As Object = serializer.Deserialize(New StringReader(node.OuterXml))
            If retObj IsNot Nothing Then
                ' From here on, Scan refers to the new object; the caller's original instance is
                ' not touched.
                Scan = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.CScan)

                '■ContentInfoList
                ' Nodeを所得
                Dim CommonStampNoListNodeList As XmlNodeList = Document.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' Deserialize用配列を初期化
                Scan.ContentSettingList = Nothing
                ' Lists produced by the whole-object deserialization are discarded and rebuilt
                ' from the ContentInfo elements located by their own path.
                Scan.ContentSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection()
                ' Nodeの数だけ呪文を唱える
                For Each commonStampNoListNode As Xml.XmlNode In CommonStampNoListNodeList
                    ContentSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                    ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                    node = commonStampNoListNode
                    ' Each entry is loaded into the whitespace-preserving DocumentLocal and read
                    ' back through its OuterXml; every load replaces that document's previous
                    ' content.
                    DocumentLocal.LoadXml(commonStampNoListNode.OuterXml)
                    Dim serializerContent As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    Dim retObjContent As Object = serializerContent.Deserialize(New StringReader(DocumentLocal.OuterXml))
                    ' A Nothing result here would surface as a NullReferenceException when Content
                    ' is read just below.
                    ContentSetting = CType(retObjContent, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSetting)
                    NewContentString = ""
                    NewContentString = ContentSetting.Content
                    ' MC追加
                    If NewContentString IsNot Nothing Then
                        If NewContentString.Length > 0 Then
                            ' LF becomes CRLF only when the text holds no CRLF yet, so mixed text
                            ' is left alone. For example, "A" LF "B" becomes "A" CRLF "B", while
                            ' "A" CRLF "B" LF "C" stays unchanged. XML parsing normalizes literal
                            ' CRLF to LF, so a CRLF is found here only when the message encoded
                            ' the carriage return as a character reference.
                            If InStr(NewContentString, vbCrLf) = 0 Then
                                NewContentString = NewContentString.Replace(Chr(&HA), vbCrLf)
                            End If
                        End If
                    End If
                    ' Empty or Nothing content is written back unchanged.
                    ContentSetting.Content = NewContentString
                    Scan.ContentSettingList.Add(ContentSetting.Copy())
                Next
                '■Subjectリスト
                ' Nodeを所得
                CommonStampNoListNodeList = Document.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                ' Deserialize用配列を初期化
                Scan.SubjectSettingList = Nothing
                ' The subject, prefix and suffix lists follow the same pattern without any text
                ' adjustment, each entry deserialized straight from its node in the shared
                ' Document.
                Scan.SubjectSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection()
                ' Nodeの数だけ呪文を唱える
                For Each commonStampNoListNode As Xml.XmlNode In CommonStampNoListNodeList
                    SubjectSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                    ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                    Dim serializerSubject As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    Dim retObjSubject As Object = serializerSubject.Deserialize(New StringReader(commonStampNoListNode.OuterXml))
                    SubjectSetting = CType(retObjSubject, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(SubjectSetting.Copy())
                Next
                '■PrefixInfoList
                ' Nodeを所得
                CommonStampNoListNodeList = Document.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                ' Deserialize用配列を初期化
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection()
                ' Nodeの数だけ呪文を唱える
                For Each commonStampNoListNode As Xml.XmlNode In CommonStampNoListNodeList
                    PrefixSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                    ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                    Dim serializerPrefix As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    Dim retObjPrefix As Object = serializerPrefix.Deserialize(New StringReader(commonStampNoListNode.OuterXml))
                    PrefixSetting = CType(retObjPrefix, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(PrefixSetting.Copy())
                Next
                '■SuffixInfoList
                ' Nodeを所得
                CommonStampNoListNodeList = Document.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                ' Deserialize用配列を初期化
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection()
                ' Nodeの数だけ呪文を唱える
                For Each commonStampNoListNode As Xml.XmlNode In CommonStampNoListNodeList
                    SuffixSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                    ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                    Dim serializerSuffix As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    Dim retObjSuffix As Object = serializerSuffix.Deserialize(New StringReader(commonStampNoListNode.OuterXml))
                    SuffixSetting = CType(retObjSuffix, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(SuffixSetting.Copy())
                Next
                '■SearchablePdfLanguageList

                JobInfoLangNum = 0
                ' ArraySize is required: a missing element leaves node as Nothing and InnerText
                ' throws, and CInt throws on non-numeric text.
                node = Document.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                JobInfoLangNum = CInt(node.InnerText)
                ' With a count of zero or less, the list is not rebuilt and keeps what the
                ' whole-object deserialization put there. The count only gates the rebuild and
                ' does not limit it: with ArraySize 2 and three SearchablePdfLanguage elements,
                ' all three are added.
                If JobInfoLangNum > 0 Then
                    ' Nodeを所得
                    CommonStampNoListNodeList = Document.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    ' Deserialize用配列を初期化
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection()
                    ' Nodeの数だけ呪文を唱える
                    For Each commonStampNoListNode As Xml.XmlNode In CommonStampNoListNodeList
                        SearchablePdfLanguage = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage()
                        ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                        Dim serializerLanguage As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        Dim retObjLanguage As Object = serializerLanguage.Deserialize(New StringReader(commonStampNoListNode.OuterXml))
                        SearchablePdfLanguage = CType(retObjLanguage, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(SearchablePdfLanguage.Copy())
                    Next
                End If

                ' Runs last, after every list has been rebuilt, so it receives the finished Scan
                ' object.
                CAddressConverter.SetToScanSettingFromSdk(Scan)

                Return True
            End If
            Return False
        End Function
#End Region

#Region "HeaderFooterInf"
        ''' <summary>
        ''' Refills HeaderFooterInf.HeaderFooterStampList in place from the HeaderFooterStamp
        ''' elements under HeaderFooter/HeaderFooterStampList. It returns False when a
        ''' deserialization yields Nothing or any exception occurs, and entries added before that
        ''' point stay in the list.
        ''' </summary>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                 ByRef HeaderFooterInf As DataObjectV613.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean


            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim StampInfo As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Dim StampInfoNoList As Integer = 0

            Dim nsmgr As XmlNamespaceManager
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim stampNode As XmlNode

            Try

                Dim StampNodeList As XmlNodeList = Document.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each StampListNode As Xml.XmlNode In StampNodeList
                    ' Nodeの内容を取得(Nodeを取得した段階ではまだ値とってきているわけではない??)
                    stampNode = StampListNode.SelectNodes("//HeaderFooterStamp").Item(StampInfoNoList)
                    StampInfo = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp()
                    Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    Dim retObj As Object = serializer.Deserialize(New StringReader(stampNode.OuterXml))
                    If retObj IsNot Nothing Then
                        StampInfo = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(StampInfo.Copy())
                    ' Advances the position used by the document-wide pick above, keeping it in
                    ' step with the loop.
                    StampInfoNoList = StampInfoNoList + 1
                Next
                Return True
            Catch ex As Exception
                stampNode = Nothing
                Return False
            End Try
        End Function
#End Region

#Region "NetworkFax"
        ''' <summary>
        ''' Fills selected fields of the caller's networkFax object from the NetworkFax section
        ''' through text lookups instead of deserialization. Otherwise, the first required text node
        ''' that is missing or empty returns False at once, leaving the fields read so far already
        ''' assigned.
        ''' </summary>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef networkFax As DataObjectV613.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
            Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim nsmgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")

            ' Only the presence of NetworkFaxSetting decides this case: without it, TypeInfo
            ' becomes "None" and success is returned before Report is even looked at.
            If node Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If


            '■Report
            node = doc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            ' Report is read before the type, so a missing or empty NetworkFaxError fails the call
            ' even when the fax setting itself is complete.
            If node IsNot Nothing Then
                networkFax.Report.NetworkFaxError = node.Value
            Else
                Return False
            End If


            '■NetworkFax
            '   Type
            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            ' TypeInfo selects which of the type-specific blocks below run; any other type value
            ' reads only the common fields.
            If node IsNot Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = node.Value
            Else
                Return False
            End If

            '   CompressMono
            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If node IsNot Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = node.Value
            Else
                Return False
            End If

            'SIP Fax
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                ' アドレス
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                ' SipFax needs both the address and the port; either one missing returns False,
                ' with TypeInfo and CompressMono already set.
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = node.Value
                Else
                    Return False
                End If

                ' ポート番号
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = node.Value
                Else
                    Return False
                End If

            End If

            'IP_FAX
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then

                ' A3/LT対応
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                ' IPAddressFax requires CompatibleSetting and then ColorPermission text, checked
                ' in that order.
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = node.Value
                Else
                    Return False
                End If

                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = node.Value
                Else
                    Return False
                End If

            End If

            Return True

        End Function
#End Region

#Region "IFax"
        ''' <summary>
        ''' Same pattern as SetFax for the first Ifax element, replacing the caller's object with a
        ''' new CPermanentIfax; a missing element throws to the caller.
        ''' </summary>
        Public Shared Function SetIFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                       ByRef ifax As DataObjectV613.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean

            Dim Document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim nsmgr As XmlNamespaceManager
            Dim tmpNode As XmlNode
            Document.XmlResolver = Nothing
            Document.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(Document.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            tmpNode = Document.SelectSingleNode("//Ifax")
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Permanent.CPermanentIfax))
            Dim retObj As Object = serializer.Deserialize(New StringReader(tmpNode.OuterXml))
            If retObj IsNot Nothing Then
                ifax = CType(retObj, DataObjectV613.Device.AdminSetting.Permanent.CPermanentIfax)
            Else
                Return False
            End If
            Return True
        End Function
#End Region

#Region "User List"

        ''' <summary>
        ''' Appends one CUserInfo per AuthUserSetting element to the caller's collection and returns
        ''' how many elements were found. It returns 0 without adding anything when the collection
        ''' is Nothing, but the message is parsed first, so malformed XML throws even then. The
        ''' collection is never cleared, so repeated calls accumulate users.
        ''' </summary>
        Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef UserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection) As Integer
            Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            Dim nsmgr As XmlNamespaceManager
            Dim tmpNodes As XmlNodeList
            Dim num As Integer
            Dim userinfo As DataObjectV613.Device.UserAuth.CUserInfo

            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                tmpNodes = doc.SelectNodes("//AuthUserSetting")

                For Each node As Xml.XmlNode In tmpNodes
                    userinfo = New DataObjectV613.Device.UserAuth.CUserInfo()
                    ' Each element's own XML goes back through SetUserInfo with the same namespace
                    ' to fill the fresh CUserInfo. Its result is not checked, so the copy is added
                    ' whatever it reports.
                    SetUserInfo(node.OuterXml, MessageNamespace, userinfo)
                    UserInfoCollection.Add(userinfo.Copy())
                Next

                ' The count is of matched elements; for example, three AuthUserSetting elements
                ' return 3.
                num = tmpNodes.Count

            Catch ex As Exception
                Dim node As Xml.XmlNode = Nothing
                ' On an exception, 0 is returned, but users added before the failure remain in the
                ' collection.
                num = 0
            End Try

            Return num
        End Function

#End Region


    End Class

End Namespace
