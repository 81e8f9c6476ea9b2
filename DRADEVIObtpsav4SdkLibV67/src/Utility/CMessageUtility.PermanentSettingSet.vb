' Reads an XML message string and fills the caller's permanent admin setting objects: TSI, common
' paper handling, fax, file list stamps, scan, header/footer stamps, network fax, iFax, and a user
' list. Each shared function loads its own XmlDocument with XmlResolver set to Nothing and maps
' the prefix "m" to the given namespace; the XPath expressions use unprefixed names, which in
' XPath 1.0 match only elements without a namespace. Values are taken either by passing an
' element's XML to XmlSerializer or by reading single text nodes. Most functions report success as
' a Boolean, while SetUserList returns a count and calls SetUserInfo once per user element. No
' state is kept between calls, and Option Strict Off lets the string values be assigned to
' properties without explicit conversions.
Option Strict Off
Option Explicit On
Imports System.Xml

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Admin Settings - Permanent"

        ''' <summary>
        ''' Set specified data to Tsi object
        ''' </summary>
        ''' <param name="xmlMessage">The xml message</param>
        ''' <param name="MessageNamespace">The message namespace</param>
        ''' <param name="Tsi">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As DataObjectV67.Device.AdminSetting.Permanent.CTsi) As Boolean

            ' load the message
            Dim doc As New XmlDocument()
            ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
            ' refers to.
            doc.XmlResolver = Nothing
            ' This runs before the Try, so malformed XML raises an XmlException to the caller
            ' instead of returning False; every function in this region follows the same pattern.
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            ' If the message has no TsiConfiguration element, the whole block is skipped and the
            ' function returns True with Tsi left unchanged.
            Dim macNode As XmlNode = doc.SelectSingleNode("//TsiConfiguration")

            Try
                Dim i As Integer = 0
                Dim j As Integer = 0
                If macNode IsNot Nothing Then

                    ' Enable and NotExistSpecifiedBox must each hold a text node; if either is
                    ' missing or empty, .Value is read on Nothing, the Catch returns False, and
                    ' Tsi may already be partly updated.
                    Tsi.Enable = doc.SelectSingleNode("//TsiConfiguration/Enable/text()", ns).Value
                    Tsi.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", ns).Value

                    ' PrintAfterReceived is optional here, and InnerText gives "" for an empty
                    ' element, whereas the TsiConfiguration2 block below requires a text node for
                    ' the same field.
                    Dim tmpPrintAfterReceived As XmlNode = doc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", ns)
                    If tmpPrintAfterReceived IsNot Nothing Then
                        Tsi.PrintAfterReceived = tmpPrintAfterReceived.InnerText
                    End If


                    ' The nested TsiConfiguration2 block is optional; without it,
                    ' Tsi.TsiConfiguration2 is not touched.
                    Dim tmpTsiConfiguration2 As XmlNode = doc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", ns)
                    If tmpTsiConfiguration2 IsNot Nothing Then


                        ' "//TsiConfiguration2/..." searches the whole document and takes the
                        ' first match, and all three values must be present or the Catch returns
                        ' False.
                        Tsi.TsiConfiguration2.Enable = doc.SelectSingleNode("//TsiConfiguration2/Enable/text()", ns).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = doc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", ns).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = doc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", ns).Value

                        ' Only Tsi elements under TsiConfiguration2's own TsiList are selected,
                        ' because the element name TsiConfiguration2 differs from
                        ' TsiConfiguration.
                        Dim listTsi As XmlNodeList = doc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        ' The list is replaced with a new collection before the loop, so earlier
                        ' entries are dropped even when the message has no Tsi nodes.
                        Tsi.TsiConfiguration2.TsiList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiCollection()

                        For Each tsiNode As XmlNode In listTsi
                            Dim TsiSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                            ' Destination and Index are required children; if either is missing,
                            ' the exception makes the whole call return False.
                            TsiSetting.Destination = tsiNode.SelectSingleNode("Destination", ns).InnerText
                            TsiSetting.Index = tsiNode.SelectSingleNode("Index", ns).InnerText

                            macNode = tsiNode.SelectSingleNode("TsiInfo/text()", ns)
                            If macNode IsNot Nothing Then
                                TsiSetting.TsiInfo = macNode.Value
                            End If

                            Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            ' Deserialization reads the child elements wrapped in a CTsiSetting
                            ' root, so <Tsi><Destination>1</Destination><Index>2</Index></Tsi> is
                            ' read as
                            ' <CTsiSetting><Destination>1</Destination><Index>2</Index></CTsiSetting>.
                            ' When it succeeds, the result replaces the values set by hand above.
                            Dim resultObj As Object = serial.Deserialize(New IO.StringReader("<CTsiSetting>" & tsiNode.InnerXml & "</CTsiSetting>"))
                            If resultObj IsNot Nothing Then
                                TsiSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            End If

                            ' A copy is stored, so the collection does not share the loop's
                            ' instance.
                            Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())
                            j = j + 1
                        Next tsiNode

                    End If

                    ' This selects Tsi elements whose parent TsiList sits directly under any
                    ' TsiConfiguration element, and does not match the TsiConfiguration2 list
                    ' handled above.
                    Dim listTsiNode As XmlNodeList = doc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiCollection()

                    For Each tsiNode As XmlNode In listTsiNode
                        Dim TsiSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                        TsiSetting.Destination = tsiNode.SelectSingleNode("Destination", ns).InnerText
                        TsiSetting.Index = tsiNode.SelectSingleNode("Index", ns).InnerText

                        macNode = tsiNode.SelectSingleNode("TsiInfo/text()", ns)
                        If macNode IsNot Nothing Then
                            TsiSetting.TsiInfo = macNode.Value
                        End If

                        Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        Dim resultObj As Object = serial.Deserialize(New IO.StringReader("<CTsiSetting>" & tsiNode.InnerXml & "</CTsiSetting>"))
                        If resultObj IsNot Nothing Then
                            TsiSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If

                        ' Entries are added in document order, and the list was rebuilt from empty
                        ' just above.
                        Tsi.TsiList.Add(TsiSetting.Copy())
                        i = i + 1
                    Next tsiNode


                End If

                ' True is returned both when the settings were read and when no TsiConfiguration
                ' element exists.
                Return True
            Catch ex As Exception
                macNode = Nothing
                ' Any exception while reading gives False, but fields and lists already assigned
                ' keep their new values.
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Set specified data to CommonPaperHandling object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="CommonPaperHandling">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCommonPaperHandling(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CommonPaperHandling As DataObjectV67.Device.AdminSetting.Permanent.CCommonPaperHandling) As Boolean

            ' load the message
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim macNode As XmlNode
            Dim resultObj As Object

            ' The message must contain a CommonPaperHandling element; if it does not, reading
            ' OuterXml on Nothing raises an exception to the caller, because this function has no
            ' Try.
            macNode = doc.SelectSingleNode("//CommonPaperHandling")
            Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.CCommonPaperHandling))
            ' OuterXml includes the element itself, so its name has to be the root name the
            ' serializer expects for CCommonPaperHandling; otherwise Deserialize throws
            ' InvalidOperationException.
            resultObj = serial.Deserialize(New IO.StringReader(macNode.OuterXml))

            If resultObj IsNot Nothing Then
                ' The caller's reference is replaced by the deserialized object rather than having
                ' its fields filled in.
                CommonPaperHandling = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.CCommonPaperHandling)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Set specified data to CPermanentFax object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="fax">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As DataObjectV67.Device.AdminSetting.Permanent.CPermanentFax) As Boolean

            ' load the message
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim macNode As XmlNode
            Dim resultObj As Object

            ' The first Fax element anywhere in the document is used, at any depth. If there is
            ' none, the exception goes to the caller.
            macNode = doc.SelectSingleNode("//Fax")
            Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.CPermanentFax))
            resultObj = serial.Deserialize(New IO.StringReader(macNode.OuterXml))

            If resultObj IsNot Nothing Then
                ' As with the other whole-element readers, the ByRef argument now points to a new
                ' object.
                fax = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.CPermanentFax)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Set specified data to CFileListStamp object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="FileListStamp">The out parameter</param>
        ''' <returns>TRUE: Get Date success </returns>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As DataObjectV67.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            Dim doc As New XmlDocument()
            Dim macNode As XmlNode
            Dim i As Integer = 0

            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                ' Each Stamp element directly under any StampList is read, in document order.
                Dim listNodes As XmlNodeList = doc.SelectNodes("//StampList/Stamp")
                ' The list is cleared inside the Try; a Nothing FileListStamp or list raises an
                ' exception that the Catch turns into False.
                FileListStamp.RegistFileStampList.Clear()
                For Each node As XmlNode In listNodes
                    macNode = node
                    Dim stampSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
                    Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    ' Each Stamp element, root included, is deserialized on its own as a
                    ' CRegistFileStamp.
                    Dim resultObj As Object = serial.Deserialize(New IO.StringReader(macNode.OuterXml))
                    If resultObj IsNot Nothing Then
                        stampSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' Returning here leaves the stamps added so far in the list.
                        Return False
                    End If

                    ' A copy is added so that the list owns its entries.
                    FileListStamp.RegistFileStampList.Add(stampSetting.Copy())
                    i = i + 1
                Next
                Return True


            Catch ex As Exception
                macNode = Nothing
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Set specified data to CScan object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="Scan">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As DataObjectV67.Device.AdminSetting.Permanent.CScan) As Boolean

            ' load the message 
            Dim doc As New XmlDocument()
            ' Each ContentInfo element is reloaded into this second document with
            ' PreserveWhitespace on, and the serializer reads that document's OuterXml.
            Dim tmpMessage As New XmlDocument()
            tmpMessage.PreserveWhitespace = True
            tmpMessage.XmlResolver = Nothing
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim macNode As XmlNode
            Dim resultObj As Object

            ' The first Scan element is required; if it is missing, an exception goes to the
            ' caller, since SetScan has no Try.
            macNode = doc.SelectSingleNode("//Scan")
            Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.CScan))
            ' The whole Scan element is deserialized first; the five lists below are then rebuilt
            ' from their own nodes and overwrite what the serializer produced for them.
            resultObj = serial.Deserialize(New IO.StringReader(macNode.OuterXml))
            If resultObj IsNot Nothing Then
                Scan = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.CScan)

                ' Set ScanSetting.ContentSetting
                Dim listContent As XmlNodeList = doc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' Each list is set to a new collection before its loop, so no matching nodes gives
                ' an empty collection rather than leaving old entries in place.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection()

                For Each contentNode As XmlNode In listContent
                    Dim contentSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    macNode = contentNode
                    tmpMessage.LoadXml(contentNode.OuterXml)
                    serial = New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    resultObj = serial.Deserialize(New IO.StringReader(tmpMessage.OuterXml))
                    ' Unlike the top-level Scan object, the per-item results are cast without a
                    ' check for Nothing.
                    contentSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CContentSetting)
                    Dim macContent As String = ""
                    macContent = contentSetting.Content
                    If macContent IsNot Nothing Then
                        If macContent.Length > 0 Then
                            ' Line breaks are converted only when no CRLF is present. "a" &
                            ' Chr(10) & "b" becomes "a" & vbCrLf & "b", while a value that already
                            ' contains one CRLF keeps any bare LFs it also has. Nothing and ""
                            ' pass through unchanged.
                            If InStr(macContent, vbCrLf) = 0 Then
                                macContent = macContent.Replace(Chr(10), vbCrLf)
                            End If
                        End If
                    End If
                    contentSetting.Content = macContent
                    Scan.ContentSettingList.Add(contentSetting.Copy())
                Next contentNode

                ' Set ScanSetting.SubjectSetting
                listContent = doc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection()

                For Each subjectNode As XmlNode In listContent
                    Dim subjectSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    serial = New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    ' Each SubjectInfo element is deserialized whole, with no line-break handling.
                    resultObj = serial.Deserialize(New IO.StringReader(subjectNode.OuterXml))
                    subjectSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(subjectSetting.Copy())
                Next subjectNode

                ' Set ScanSetting.PrefixSetting
                listContent = doc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection()

                For Each prefixNode As XmlNode In listContent
                    Dim prefixSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    serial = New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    ' Prefix entries are read the same way as subjects.
                    resultObj = serial.Deserialize(New IO.StringReader(prefixNode.OuterXml))
                    prefixSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(prefixSetting.Copy())
                Next prefixNode

                ' Set ScanSetting.SuffixSetting
                listContent = doc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection()

                For Each suffixNode As XmlNode In listContent
                    Dim suffixSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    serial = New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    ' Suffix entries are read the same way as subjects.
                    resultObj = serial.Deserialize(New IO.StringReader(suffixNode.OuterXml))
                    suffixSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(suffixSetting.Copy())
                Next suffixNode

                Dim ArraySizeCnt As Integer = 0
                macNode = doc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                ' ArraySize must be present and numeric; a missing node or non-numeric text
                ' throws, and the exception reaches the caller.
                ArraySizeCnt = CInt(macNode.InnerText)
                ' When ArraySize is 0 or negative, SearchablePdfLanguageList is not rebuilt and
                ' keeps whatever the Scan deserialization gave it.
                If ArraySizeCnt > 0 Then
                    ' Set ScanSetting.SearchablePdfLanguage
                    listContent = doc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection()

                    ' The loop adds every SearchablePdfLanguage node and does not cap the count at
                    ' ArraySize, so ArraySize 2 with three nodes yields three entries.
                    For Each suffixNode As XmlNode In listContent
                        Dim suffixSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                        serial = New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        resultObj = serial.Deserialize(New IO.StringReader(suffixNode.OuterXml))
                        suffixSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(suffixSetting.Copy())
                    Next suffixNode
                End If

                ' The converter runs after all the lists have been rebuilt, so it receives the
                ' final Scan object.
                SdkLibV67.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Set specified data to CHeaderFooterInf object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="HeaderFooterInf">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As DataObjectV67.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
            Dim doc As New XmlDocument()
            Dim macNode As XmlNode
            Dim i As Integer = 0

            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Try
                ' Only HeaderFooterStamp elements under HeaderFooter/HeaderFooterStampList are
                ' counted, and that count sets how many times the loop runs.
                Dim listNodes As XmlNodeList = doc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' The existing stamps are cleared first, so a call that succeeds leaves only the
                ' stamps from this message.
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each node As XmlNode In listNodes
                    ' A path starting with "//" is evaluated from the document root even when
                    ' called on node, so this takes the i-th HeaderFooterStamp in the whole
                    ' document. That element is the current node only when every HeaderFooterStamp
                    ' in the message lies in that list. An index past the end gives Nothing, and
                    ' the Catch then returns False.
                    macNode = node.SelectNodes("//HeaderFooterStamp").Item(i)
                    Dim stampSetting As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
                    Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    Dim resultObj As Object = serial.Deserialize(New IO.StringReader(macNode.OuterXml))
                    If resultObj IsNot Nothing Then
                        stampSetting = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        ' Returning here leaves the stamps read so far in the list.
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(stampSetting.Copy())
                    ' i must advance once per iteration, because it is the index used to pick the
                    ' element above.
                    i = i + 1
                Next
                Return True


            Catch ex As Exception
                macNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Set specified data to CNetworkFaxPermanentInf object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="networkFax">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef networkFax As DataObjectV67.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean

            ' load the message
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim macNode As XmlNode

            ' A message without NetworkFaxSetting counts as success: TypeInfo becomes "None" and
            ' every other field is left unchanged.
            macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            If macNode Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            ' The required values are read one at a time; the first missing one returns False and
            ' keeps those already assigned. For example, if Report is present but Type is missing,
            ' NetworkFaxError is set and False is returned.
            macNode = doc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If macNode IsNot Nothing Then
                networkFax.Report.NetworkFaxError = macNode.Value
            Else
                Return False
            End If

            ' The Type text is stored in TypeInfo, and the branches below test this stored value.
            macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If macNode IsNot Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = macNode.Value
            Else
                Return False
            End If

            macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If macNode IsNot Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = macNode.Value
            Else
                Return False
            End If


            ' Only the "SipFax" type reads the adapter IpAddress and PortNo, and both are then
            ' required.
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                If macNode IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = macNode.Value
                Else
                    Return False
                End If

                macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If macNode IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = macNode.Value
                Else
                    Return False
                End If
            End If

            ' Only "IPAddressFax" reads CompatibleSetting and ColorPermission; any other Type
            ' value returns True after the common fields.
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                ' GetNetwork Fax
                macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If macNode IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = macNode.Value
                Else
                    Return False
                End If

                macNode = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If macNode IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = macNode.Value
                Else
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Set specified data to CPermanentIfax object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="Ifax">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetIFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ifax As DataObjectV67.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean

            ' load the message
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim macNode As XmlNode
            Dim resultObj As Object

            ' The first Ifax element anywhere is required, and if it is missing the exception
            ' reaches the caller.
            macNode = doc.SelectSingleNode("//Ifax")
            Dim serial As New Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Permanent.CPermanentIfax))
            resultObj = serial.Deserialize(New IO.StringReader(macNode.OuterXml))

            If resultObj IsNot Nothing Then
                ' The caller's reference is replaced by the new deserialized object.
                ifax = DirectCast(resultObj, DataObjectV67.Device.AdminSetting.Permanent.CPermanentIfax)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Set specified data to CUserInfoCollection object
        ''' </summary>
        ''' <param name="xmlMessage">the xml message</param>
        ''' <param name="MessageNamespace">the message namespace</param>
        ''' <param name="UserInfoCollection">The output parameter.</param>
        ''' <returns>TRUE:Setting success</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection) As Integer

            ' load the message
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            ' add the message .xsd namespace
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            ' This check runs after the XML is parsed, so malformed input still throws even when
            ' UserInfoCollection is Nothing.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Dim macNode As XmlNode
            Try
                ' Every AuthUserSetting element at any depth counts as one user.
                Dim listUserInfoNode As XmlNodeList = doc.SelectNodes("//AuthUserSetting")
                For Each userNode As XmlNode In listUserInfoNode
                    Dim userInfo As New DataObjectV67.Device.UserAuth.CUserInfo
                    ' Each element's XML is passed as a standalone message, so SetUserInfo parses
                    ' it again with the same namespace. The loop does not look at any result from
                    ' SetUserInfo, so the user is added whatever it has set.
                    SetUserInfo(userNode.OuterXml, MessageNamespace, userInfo)
                    ' Users are appended without clearing, so calling this twice on one collection
                    ' adds the users twice.
                    UserInfoCollection.Add(userInfo.Copy())
                Next userNode
                ' The returned count is the number of AuthUserSetting elements found, which equals
                ' the number added when no exception occurs.
                Return listUserInfoNode.Count

            Catch ex As Exception
                macNode = Nothing
                ' On an exception the result is 0, even though some users may already have been
                ' added to the collection.
                Return 0
            End Try
        End Function

#End Region

    End Class

End Namespace
