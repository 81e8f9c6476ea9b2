' Turns device setting messages given as XML text into the data objects passed in by reference,
' one settings area per method: Send-destination (TSI), common paper handling, fax, file list
' stamps, header/footer stamps, network fax, IFax, scan, and the user list. Each method parses its
' own XmlDocument from the message string, so calls share no state and can run in any order.
' Sections are found by element name, then filled either field by field from text nodes or by
' running XmlSerializer over an element's XML. Most methods return True or False; SetUserList
' returns a count. Some catch exceptions and return a failure value, while others let parse or
' lookup exceptions reach the caller.
Option Strict On

Imports System.Xml
Imports System.xml.serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent

Namespace Utility
    Partial Public Class CMessageUtility

#Region "メッセージデータからSend先情報を設定する(TSI)"
        ''' <summary>
        ''' Send先設定を行う
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="Tsi">Send先設定へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetTsi(ByVal xmlMessage As String, _
                                      ByVal MessageNamespace As String, _
                                      ByRef Tsi As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CTsi) As Boolean

            Dim xmlDocument As New XmlDocument
            ' With no resolver, LoadXml fetches no external DTD or entity. A malformed message
            ' still throws here, before the Try, and reaches the caller.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            ' The paths below name elements without the m prefix, so XPath matches only elements
            ' that carry no namespace.
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            ' The first TsiConfiguration in document order is used. If there is none, the method
            ' returns True and leaves Tsi unchanged.
            xmlNode = xmlDocument.SelectSingleNode("//TsiConfiguration")
            Try
                Dim nodes As XmlNodeList

                Dim subNode As XmlNode
                Dim node As XmlNode
                Dim tsiSetting As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                Dim idx As Integer
                Dim idx2 As Integer
                Dim NodeXmlSerializer As Xml.Serialization.XmlSerializer
                Dim NodeXmlObject As Object

                idx = 0
                idx2 = 0

                If xmlNode IsNot Nothing Then
                    ' Enable and NotExistSpecifiedBox are required. If either text node is
                    ' missing, .Value is read on Nothing, which throws into the Catch and gives
                    ' False.
                    Tsi.Enable = xmlDocument.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlNamespaceManager).Value
                    Tsi.NotExistSpecifiedBox = xmlDocument.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlNamespaceManager).Value
                    ' PrintAfterReceived is optional, and InnerText is only read once the element
                    ' has been found.
                    Dim xmlNode_PrintAfterReceived As XmlNode = xmlDocument.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", xmlNamespaceManager)
                    If xmlNode_PrintAfterReceived IsNot Nothing Then
                        Tsi.PrintAfterReceived = xmlNode_PrintAfterReceived.InnerText
                    End If


                    ' The TsiConfiguration2 block is optional, but once it is present its Enable,
                    ' NotExistSpecifiedBox and PrintAfterReceived children are all required, for
                    ' the same reason as above.
                    Dim xmlNode_TsiConfiguration2 As XmlNode = xmlDocument.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", xmlNamespaceManager)
                    If xmlNode_TsiConfiguration2 IsNot Nothing Then
                        Tsi.TsiConfiguration2.Enable = xmlDocument.SelectSingleNode("//TsiConfiguration2/Enable/text()", xmlNamespaceManager).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = xmlDocument.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", xmlNamespaceManager).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = xmlDocument.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", xmlNamespaceManager).Value
                        nodes = xmlDocument.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        ' A new collection replaces the old one, so entries from earlier calls are
                        ' dropped, not merged.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New Parameter.CTsiCollection()
                        For Each subNode In nodes
                            tsiSetting = New Parameter.CTsiSetting

                            ' These paths are relative to subNode, so each entry reads only its
                            ' own children. A missing Destination or Index element gives Nothing
                            ' and the property access throws into the Catch.
                            tsiSetting.Destination = subNode.SelectSingleNode("Destination", xmlNamespaceManager).InnerText
                            tsiSetting.Index = subNode.SelectSingleNode("Index", xmlNamespaceManager).InnerText
                            ' TsiInfo is optional; when it is absent, the hand-filled entry keeps
                            ' its default value.
                            xmlNode = subNode.SelectSingleNode("TsiInfo/text()", xmlNamespaceManager)
                            If xmlNode IsNot Nothing Then
                                tsiSetting.TsiInfo = xmlNode.Value
                            End If

                            ' A fresh serializer is built for each entry, typed to the
                            ' single-setting class.
                            NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            ' InnerXml drops the Tsi tag and its attributes; wrapping the children
                            ' in CTsiSetting gives the serializer a root of that name. For
                            ' example, <Tsi><Index>1</Index></Tsi> becomes
                            ' <CTsiSetting><Index>1</Index></CTsiSetting>.
                            NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader("<CTsiSetting>" + subNode.InnerXml + "</CTsiSetting>"))
                            If NodeXmlObject IsNot Nothing Then
                                ' The deserialized object replaces the hand-filled one entirely.
                                ' The hand reads above still make Destination and Index required,
                                ' because a missing one throws before this point.
                                tsiSetting = DirectCast(NodeXmlObject, Parameter.CTsiSetting)
                            End If

                            ' The Copy result is added instead of the working object itself.
                            Tsi.TsiConfiguration2.TsiList.Add(tsiSetting.Copy)

                            idx2 = idx2 + 1
                        Next
                    End If


                    ' Both steps of this path are direct children, so Tsi entries inside
                    ' TsiConfiguration2/TsiList are not matched here and are only read by the loop
                    ' above.
                    nodes = xmlDocument.SelectNodes("//TsiConfiguration/TsiList/Tsi")

                    ' The main list is rebuilt on every call, like the TsiConfiguration2 list.
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New Parameter.CTsiCollection()

                    For Each node In nodes
                        tsiSetting = New Parameter.CTsiSetting

                        ' These paths are relative to node, as in the TsiConfiguration2 loop.
                        tsiSetting.Destination = node.SelectSingleNode("Destination", xmlNamespaceManager).InnerText
                        tsiSetting.Index = node.SelectSingleNode("Index", xmlNamespaceManager).InnerText
                        xmlNode = node.SelectSingleNode("TsiInfo/text()", xmlNamespaceManager)
                        If xmlNode IsNot Nothing Then
                            tsiSetting.TsiInfo = xmlNode.Value
                        End If

                        NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        ' This uses the same wrapping as the TsiConfiguration2 loop: the children
                        ' of each Tsi are placed under a CTsiSetting root.
                        NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader("<CTsiSetting>" + node.InnerXml + "</CTsiSetting>"))
                        If NodeXmlObject IsNot Nothing Then
                            tsiSetting = DirectCast(NodeXmlObject, Parameter.CTsiSetting)
                        End If

                        Tsi.TsiList.Add(tsiSetting.Copy)

                        idx = idx + 1
                    Next
                End If

                ' True means every required element was present and every entry deserialized.
                Return True
            Catch ex As Exception
                ' Fields and list entries assigned before the failure stay in Tsi, so a False
                ' result can leave Tsi partly updated.
                xmlNode = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "メッセージデータから共通紙設定を設定する"

        ''' <summary>
        ''' 共通紙設定を行う
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="CommonPaperHandling">共通紙設定へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, _
                           ByVal MessageNamespace As String, _
                           ByRef CommonPaperHandling As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CCommonPaperHandling) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            ' The first CommonPaperHandling element is used. There is no Try, so if the element is
            ' missing, OuterXml on Nothing throws to the caller.
            xmlNode = xmlDocument.SelectSingleNode("//CommonPaperHandling")
            Dim NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.CCommonPaperHandling))
            ' The whole element, tag included, is deserialized. If its root name is one the
            ' serializer does not accept for this type, InvalidOperationException reaches the
            ' caller.
            Dim NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If NodeXmlObject IsNot Nothing Then
                ' The caller's reference is replaced by the new object, not filled in place.
                CommonPaperHandling = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.CCommonPaperHandling)
                Return True
            End If
            Return False
        End Function
#End Region

        ''' <summary>
        ''' FAX機能に関わる情報を設定する
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="fax">設定へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetFax(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef fax As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CPermanentFax) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            ' Only an element named exactly Fax matches, so NetworkFax is not picked up. A missing
            ' Fax element throws on the next lines.
            xmlNode = xmlDocument.SelectSingleNode("//Fax")
            Dim NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.CPermanentFax))
            Dim NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If NodeXmlObject IsNot Nothing Then
                ' As with the other serializer-based setters, this assigns a new object to the
                ' caller's variable.
                fax = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.CPermanentFax)
                Return True
            End If
            Return False
        End Function

#Region "メッセージデータから一覧スタンプを設定する"
        ''' <summary>
        ''' 一覧スタンプのList項目を設定する
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="FileListStamp">設定先へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef FileListStamp As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            Dim i As Integer = 0
            Dim xmlDocument As New XmlDocument

            xmlDocument.XmlResolver = Nothing
            ' Parsing happens outside the Try, so only failures inside the loop are turned into
            ' False.
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)
            Dim SubNode As XmlNode
            Try

                Dim nodes As XmlNodeList
                ' This matches Stamp children of every StampList anywhere in the document, in
                ' document order.
                nodes = xmlDocument.SelectNodes("//StampList/Stamp")
                ' The existing list is cleared first. If the method then fails partway, the list
                ' holds only the stamps added before the failure. A Nothing FileListStamp or list
                ' throws here and returns False.
                FileListStamp.RegistFileStampList.Clear()

                For Each node As XmlNode In nodes
                    ' SubNode is the current StampList entry.
                    SubNode = node
                    Dim val As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp()
                    Dim NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    ' Each Stamp element is deserialized whole, with its own tag as the root.
                    Dim NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(SubNode.OuterXml))
                    If NodeXmlObject IsNot Nothing Then
                        val = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' A Nothing result stops the loop at once; earlier stamps stay in the
                        ' list.
                        Return False
                    End If

                    ' Stamps are added in document order. i only counts them; this method does not
                    ' use it as an index.
                    FileListStamp.RegistFileStampList.Add(val.Copy)
                    i = i + 1
                Next

                Return True

            Catch ex As Exception
                SubNode = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "メッセージデータからヘッダーフッター(スタンプ)情報を設定する"
        ''' <summary>
        ''' スタンプ情報を設定する
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="HeaderFooterInf">スタンプ情報へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef HeaderFooterInf As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            Dim i As Integer = 0
            Dim xmlDocument As New XmlDocument

            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)
            Dim SubNode As XmlNode
            Try

                Dim nodes As XmlNodeList
                ' Entries are taken from HeaderFooterStamp children of
                ' HeaderFooter/HeaderFooterStampList, and only their number sets how many times
                ' the loop runs.
                nodes = xmlDocument.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' The list is cleared before filling, so on failure it holds only the stamps added
                ' so far.
                HeaderFooterInf.HeaderFooterStampList.Clear()

                For Each node As XmlNode In nodes
                    ' The leading // makes this search the whole document, not node. Item(i) takes
                    ' the i-th HeaderFooterStamp in document order, which is why i advances once
                    ' per pass. With three stamps all inside the list, passes 0, 1 and 2 pick
                    ' those same three. If such elements also appear elsewhere, the index counts
                    ' them too. If Item(i) returns Nothing, OuterXml throws into the Catch.
                    SubNode = node.SelectNodes("//HeaderFooterStamp").Item(i)
                    Dim val As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp()
                    Dim NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    Dim NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(SubNode.OuterXml))
                    If NodeXmlObject IsNot Nothing Then
                        val = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        ' If the serializer yields Nothing, the method stops with the stamps added
                        ' so far still in the list.
                        Return False
                    End If

                    HeaderFooterInf.HeaderFooterStampList.Add(val.Copy)
                    i = i + 1
                Next
                Return True

            Catch ex As Exception
                SubNode = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "メッセージデータからネットワークFAX資源管理設定を設定する"

        ''' <summary>
        ''' ネットワークFAX資源管理設定を行う
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="networkFax">ネットワークFAX資源管理設定へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, _
                                   ByVal MessageNamespace As String, _
                                   ByRef networkFax As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            ' Without a NetworkFaxSetting element, TypeInfo is set to "None" and True is returned.
            ' Report and the other fields are left as they were.
            xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting")

            If (xmlNode Is Nothing) Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            Else

                ' NetworkFaxError, Type and CompressMono are read in this order, and each is
                ' required. If one is missing, the method returns False, with the fields read
                ' before it already written into networkFax.
                xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
                If Not (xmlNode Is Nothing) Then
                    networkFax.Report.NetworkFaxError = xmlNode.Value
                Else
                    Return False
                End If

                xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
                If Not (xmlNode Is Nothing) Then
                    ' TypeInfo chooses which group of type-specific fields is read next.
                    networkFax.NetworkFaxSetting.TypeInfo = xmlNode.Value
                Else
                    Return False
                End If

                xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
                If Not (xmlNode Is Nothing) Then
                    networkFax.NetworkFaxSetting.CompressMono = xmlNode.Value
                Else
                    Return False
                End If

                ' For the SipFax type, the adapter address and port are also required. For
                ' example, if Type is SipFax, IpAddress is present but PortNo is missing,
                ' AdapterIPAddress is set and False is returned.
                If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then

                    xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                    If Not (xmlNode Is Nothing) Then
                        networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = xmlNode.Value
                    Else
                        Return False
                    End If

                    xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                    If Not (xmlNode Is Nothing) Then
                        networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = xmlNode.Value
                    Else
                        Return False
                    End If

                End If

                ' For IPAddressFax, CompatibleSetting and ColorPermission are required. Any other
                ' Type value needs only the three common fields.
                If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then

                    xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                    If Not (xmlNode Is Nothing) Then
                        networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = xmlNode.Value
                    Else
                        Return False
                    End If

                    xmlNode = xmlDocument.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                    If Not (xmlNode Is Nothing) Then
                        networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = xmlNode.Value
                    Else
                        Return False
                    End If

                End If

                ' There is no Try here, so a Nothing networkFax or a Nothing sub-object throws to
                ' the caller instead of returning False.
                Return True
            End If

        End Function
#End Region

        Public Shared Function SetIFax(ByVal xmlMessage As String, _
                          ByVal MessageNamespace As String, _
                          ByRef ifax As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            ' The first Ifax element is used. If it is missing, OuterXml on Nothing throws to the
            ' caller.
            xmlNode = xmlDocument.SelectSingleNode("//Ifax")
            Dim NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.CPermanentIfax))
            Dim NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If NodeXmlObject IsNot Nothing Then
                ' On success the caller's ifax variable points to the newly deserialized object.
                ifax = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.CPermanentIfax)
                Return True
            End If
            Return False
        End Function

#Region "メッセージデータからScan設定を設定する"
        ''' <summary>
        ''' Scan設定を行う
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="Scan">Scan設定へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetScan(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef Scan As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan) As Boolean

            Dim xmlDocument As New XmlDocument
            ' subdocument keeps whitespace so that ContentInfo text reaches the serializer with
            ' its line breaks and spacing intact.
            Dim subdocument As New XmlDocument

            subdocument.PreserveWhitespace = True
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            ' The first Scan element is deserialized whole. If it is missing, OuterXml throws to
            ' the caller, since this method has no Try.
            xmlNode = xmlDocument.SelectSingleNode("//Scan")
            Dim NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.CScan))
            Dim NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If NodeXmlObject IsNot Nothing Then
                ' The deserialized Scan replaces the caller's object. Its list properties are then
                ' rebuilt from the message by the loops below.
                Scan = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.CScan)

                Dim subNode As XmlNode
                Dim nodes As XmlNodeList
                Dim tempString As String
                nodes = xmlDocument.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' Each list is swapped for a new collection before filling, so whatever the
                ' serializer put there is discarded.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New Parameter.CContentSettingCollection()
                For Each subNode In nodes
                    Dim val As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                    Dim setting As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CContentSetting = val
                    xmlNode = subNode
                    ' Each ContentInfo is reloaded into the whitespace-keeping document, and that
                    ' document's XML is what gets deserialized.
                    subdocument.LoadXml(subNode.OuterXml)
                    NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(subdocument.OuterXml))
                    setting = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CContentSetting)

                    tempString = ""
                    tempString = setting.Content
                    ' XML parsing turns CRLF into LF, so Content normally arrives with bare LF
                    ' line ends. If the text has no CRLF at all, every LF becomes CRLF: "a" LF "b"
                    ' becomes "a" CR LF "b". Text that already has a CRLF, or is empty or Nothing,
                    ' is kept as it is.
                    If tempString IsNot Nothing AndAlso tempString.Length > 0 AndAlso InStr(tempString, vbCrLf) = 0 Then
                        tempString = tempString.Replace(vbLf, vbCrLf)
                    End If
                    setting.Content = tempString

                    Scan.ContentSettingList.Add(setting.Copy)
                Next

                ' Subject, prefix and suffix entries are each deserialized whole, element by
                ' element, and added in document order.
                nodes = xmlDocument.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New Parameter.CSubjectSettingCollection()
                For Each subNode In nodes
                    Dim setting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(subNode.OuterXml))
                    setting = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)

                    Scan.SubjectSettingList.Add(setting.Copy)
                Next

                ' The prefix list is rebuilt here in the same way as the subject list.
                nodes = xmlDocument.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New Parameter.CPrefixSettingCollection()
                For Each subNode In nodes
                    Dim setting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(subNode.OuterXml))
                    setting = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)

                    Scan.PrefixSettingList.Add(setting.Copy)
                Next

                ' The suffix list is rebuilt here in the same way.
                nodes = xmlDocument.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New Parameter.CSuffixSettingCollection()
                For Each subNode In nodes
                    Dim setting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(subNode.OuterXml))
                    setting = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)

                    Scan.SuffixSettingList.Add(setting.Copy)
                Next

                Dim arySize As Integer = 0

                ' ArraySize is required. If it is missing, InnerText on Nothing throws; if its
                ' text is not a whole number, CType throws InvalidCastException.
                xmlNode = xmlDocument.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                arySize = CType(xmlNode.InnerText, Integer)

                ' When ArraySize is 0 or less, the language list is not rebuilt and keeps what the
                ' Scan deserialization produced.
                If arySize > 0 Then
                    ' The number of entries added comes from the elements actually found, not from
                    ' ArraySize. For example, ArraySize 2 with three SearchablePdfLanguage
                    ' elements adds all three.
                    nodes = xmlDocument.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New Parameter.CSearchablePdfLanguageCollection()
                    For Each subNode In nodes
                        Dim setting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                        NodeXmlSerializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        NodeXmlObject = NodeXmlSerializer.Deserialize(New StringReader(subNode.OuterXml))
                        setting = DirectCast(NodeXmlObject, DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)

                        Scan.SearchablePdfLanguageList.Add(setting.Copy)
                    Next
                End If
                'SDKの場合、附属情報は"/"区切りであるため変換する
                SdkLibV69.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)
                Return True
            End If

            ' False is returned only when the serializer yields Nothing for Scan.
            Return False
        End Function
#End Region

#Region "メッセージデータからユーザー情報リストを設定する"
        ''' <summary>
        ''' メッセージデータからユーザー情報リストを設定する
        ''' </summary>
        ''' <param name="xmlMessage">解析対象のメッセージデータ</param>
        ''' <param name="MessageNamespace">メッセージのnamespace</param>
        ''' <param name="UserInfoCollection">設定先へのリファレンス</param>
        ''' <returns>取得成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection) As Integer

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            ' The message is parsed before this check, so malformed XML still throws even when
            ' UserInfoCollection is Nothing.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try

                Dim nodes As XmlNodeList
                ' Every AuthUserSetting element in the document is taken, at any depth.
                nodes = xmlDocument.SelectNodes("//AuthUserSetting")

                Dim node As XmlNode
                For Each node In nodes
                    Dim UserInfo As New DataObjectV69.Device.UserAuth.CUserInfo()
                    ' Each user element's XML is passed to SetUserInfo as a message on its own,
                    ' with the same namespace. The result of that call is not checked.
                    SetUserInfo(node.OuterXml, MessageNamespace, UserInfo)

                    ' Users are appended, and the collection is not cleared first, so repeated
                    ' calls add to the existing entries.
                    UserInfoCollection.Add(UserInfo.Copy)
                Next

                ' This is the number of AuthUserSetting elements found. With three elements, 3 is
                ' returned and the collection grows by three.
                Return nodes.Count

            Catch ex As Exception
                Dim SubNode As XmlNode = Nothing

                ' Users added before the exception stay in the collection even though 0 is
                ' returned.
                Return 0
            End Try

        End Function
#End Region

    End Class

End Namespace
