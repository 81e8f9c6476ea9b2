' Converts device network-setting objects into XML text for outgoing messages and reads values
' back out of device response XML. Most serializers pass one part of a CDeviceNetworkSetting to
' CXmlSerializeUtility. Several then reload the result into an XmlDocument, insert an ArraySize
' count before repeated list items, and return only the inner XML of the part's root element. The
' packet-filter XML is instead built by hand with a StringBuilder, where each address range's edit
' flag decides whether its addresses are written or left blank. Methods that clear fields before
' serializing do so on a Copy of the target, and most public methods turn exceptions into Nothing,
' an empty string or False.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' 応答データからBoxIDを取得する。
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            Dim xmlnsManager As XmlNamespaceManager
            Dim newXml As New XmlDocument()

            ' LoadXml sits outside the Try, so malformed XML raises an exception to the caller
            ' instead of giving an empty result.
            newXml.LoadXml(xmlMessage)
            xmlnsManager = New XmlNamespaceManager(newXml.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            Dim boxIdNode As XmlNode
            Try
                ' The XPath has no prefix, so it matches the first BoxID element in no namespace,
                ' anywhere in the tree.
                boxIdNode = newXml.SelectSingleNode("//BoxID/text()")
            Catch ex As Exception
                boxIdNode = Nothing
            End Try

            ' A missing BoxID element, or one with no text child, gives an empty string; for
            ' <BoxID>12</BoxID> the result is "12".
            If boxIdNode Is Nothing Then
                Return ""
            End If

            Return boxIdNode.Value

        End Function

        ''' <summary>
        ''' 「DevRptSetPackageDataResult」応答データをデシリアライズする。
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult

            Dim xmlnsManager As XmlNamespaceManager
            Dim result As Message.CDevRptSetPackageDataResult
            Dim newXml As New XmlDocument()

            ' As in ExtractBoxID, parsing happens before the Try, so invalid XML throws to the
            ' caller.
            newXml.LoadXml(xmlMessage)
            xmlnsManager = New XmlNamespaceManager(newXml.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            Dim resultNode As XmlNode
            Try
                ' Looks up the result element in the given namespace anywhere in the document.
                ' When it is absent, resultNode is Nothing and reading OuterXml throws, which the
                ' Catch turns into a Nothing result.
                resultNode = newXml.SelectSingleNode("//m:DevRptSetPackageDataResult", xmlnsManager)
                result = CType(CXmlSerializeUtility.GetDeserializedObject(resultNode.OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace), Message.CDevRptSetPackageDataResult)

                Return result
            Catch ex As Exception
                resultNode = Nothing
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' 短縮宛先のボックス名をボックス一覧から設定する。
        ''' </summary>
        ''' <param name="abbrlist"></param>
        ''' <param name="boxlist"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As CAbbrCollection, ByVal boxlist As CUserBoxList)

            Dim boxNameTable As Hashtable

            ' Either list being Nothing leaves every abbreviation unchanged.
            If abbrlist Is Nothing OrElse boxlist Is Nothing Then
                Return
            End If

            boxNameTable = New Hashtable()

            ' Builds a BoxID-to-name lookup; when two boxes share a BoxID, the later box's name is
            ' kept because the indexer overwrites.
            For Each boxInfo As CBoxInfo In boxlist
                boxNameTable(boxInfo.BoxID) = boxInfo.Name
            Next

            For Each abbr As CAbbr In abbrlist
                ' Only box-mode abbreviations whose BoxID is in the lookup are renamed; the rest
                ' keep their current name. Example: a box 5 named "Sales" sets "Sales" on every
                ' box-mode abbreviation pointing at box 5.
                If abbr.IsSendModeTypeBox() AndAlso boxNameTable.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxNameTable(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next

        End Sub

        ''' <summary>
        ''' Returns the node's Value, or an empty string for Nothing; in System.Xml an element
        ''' node's Value is Nothing, so this yields text only for text or attribute nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As XmlNode) As String

            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function

        ''' <summary>
        ''' Cuts the first element with the given name, from start tag through end tag, out of raw
        ''' XML text by string search rather than parsing. A bare name such as "Name" becomes
        ''' "&lt;Name&gt;", so only a start tag without attributes matches. For
        ''' "&lt;a&gt;&lt;Name&gt;x&lt;/Name&gt;&lt;/a&gt;", startPos is 3 and endPos is 10 + 7 =
        ''' 17, so 14 characters are removed, leaving "&lt;a&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String

            Dim endTag As String
            Dim endPos As Integer
            Dim startPos As Integer = 0

            endPos = 0
            endTag = ""

            ' Substring(0, 1) throws on an empty tag name.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startPos = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            ' The end tag is searched from the start of the string, not from startPos, so the
            ' first closing tag with that name anywhere in the text sets the end of the cut.
            endPos = xmlString.IndexOf(endTag) + endTag.Length

            ' With no start tag, the self-closing form is tried instead: "<Name>" becomes "<Name
            ' />", and Replace removes every occurrence of it.
            If startPos = -1 Then
                Dim emptyTag As String = deleteTag
                emptyTag = emptyTag.Insert(emptyTag.Length - 1, " /")
                If xmlString.IndexOf(emptyTag) >= 0 Then
                    xmlString = xmlString.Replace(emptyTag, "")
                End If
                Return xmlString
            End If

            xmlString = xmlString.Remove(startPos, endPos - startPos)

            Return xmlString

        End Function

        ''' <summary>
        ''' Uses the same start and end tag search as delTag, but puts repString where the removed
        ''' span began. A missing start tag returns the text unchanged, and the self-closing form is
        ''' not handled. Example: replacing "Name" in
        ''' "&lt;a&gt;&lt;Name&gt;x&lt;/Name&gt;&lt;/a&gt;" with "&lt;Name&gt;y&lt;/Name&gt;" gives
        ''' "&lt;a&gt;&lt;Name&gt;y&lt;/Name&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String

            Dim endTag As String
            Dim endPos As Integer
            Dim startPos As Integer = 0

            endPos = 0
            endTag = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startPos = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            endPos = xmlString.IndexOf(endTag) + endTag.Length

            If startPos = -1 Then
                Return xmlString
            End If

            xmlString = xmlString.Remove(startPos, endPos - startPos)
            xmlString = xmlString.Insert(startPos, repString)

            Return xmlString

        End Function

#Region "public string GetDeviceNetworkSetting_Bonjour、GetDeviceNetworkSetting_FTPClient"
        ''' <summary>
        ''' 「Bonjour」情報をシリアライズする。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As CDeviceNetworkSetting, _
                                                               ByVal MessageNamespace As String) As String

            Dim xmlString As String
            Try
                ' The Bonjour part is serialized whole; any exception, including one from a
                ' Nothing target, gives Nothing.
                xmlString = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(Network.CBonjour), MessageNamespace)

                Return xmlString
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' 「IP Filtering Data」情報をシリアライズする。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As CDeviceNetworkSetting, _
                                                                 ByVal MessageNamespace As String) As String

            Dim xmlString As String

            Dim newXml1 = New XmlDocument()

            Dim xmlnsManager As XmlNamespaceManager
            Dim arrayNodes As XmlNodeList
            Dim elementArr As XmlElement
            Dim objParent As XmlNode

            Try

                ' The fields below are set to Nothing on this copy rather than through target.
                Dim tmpTargetCopy As CDeviceNetworkSetting = target.Copy
                ' With IP address filtering on, the packet-filter part is dropped and the rest
                ' goes through the generic serializer. Otherwise all four address lists are
                ' dropped and the XML comes from GetPacketFilteringData.
                If tmpTargetCopy.IPFiltering.IsIPAddressFilteringEnable = True Then
                    ''Rel-2.1 S
                    tmpTargetCopy.IPFiltering.PacketFiltering = Nothing
                    xmlString = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.IPFiltering, GetType(CIPFiltering), MessageNamespace)

                Else
                    tmpTargetCopy.IPFiltering.Admission = Nothing
                    tmpTargetCopy.IPFiltering.Rejection = Nothing

                    tmpTargetCopy.IPFiltering.IPv6Admission = Nothing
                    tmpTargetCopy.IPFiltering.IPv6Rejection = Nothing
                    ''Rel-2.1 E


                    'Array Size not getting serialize for IPv6Admission and IPv6Rejection
                    xmlString = GetPacketFilteringData(tmpTargetCopy.IPFiltering)

                End If

                ' If GetPacketFilteringData returned Nothing, LoadXml throws here and the outer
                ' Catch returns Nothing.
                newXml1.LoadXml(xmlString)
                xmlnsManager = New XmlNamespaceManager(newXml1.NameTable)
                xmlnsManager.AddNamespace("m", MessageNamespace)


                'Add Array Size manually

                Try


                    ' Only the serializer branch gets counts inserted here; the hand-built
                    ' packet-filter XML already carries its own ArraySize.
                    If tmpTargetCopy.IPFiltering.IsIPAddressFilteringEnable = True Then

                        ''Rel-2.1 S
                        arrayNodes = newXml1.SelectNodes("//Admission/AddressRangeList/AddressRange")

                        ' The count of AddressRange nodes becomes the first child of their parent
                        ' AddressRangeList; with three ranges the list starts with
                        ' <ArraySize>3</ArraySize>. An empty list gets no ArraySize element.
                        If arrayNodes.Count > 0 Then
                            objParent = arrayNodes(0).ParentNode
                            elementArr = newXml1.CreateElement("ArraySize")
                            elementArr.InnerText = arrayNodes.Count.ToString
                            objParent.InsertBefore(elementArr, objParent.FirstChild)
                        End If
                        arrayNodes = newXml1.SelectNodes("//Rejection/AddressRangeList/AddressRange")

                        If arrayNodes.Count > 0 Then
                            objParent = arrayNodes(0).ParentNode
                            elementArr = newXml1.CreateElement("ArraySize")
                            elementArr.InnerText = arrayNodes.Count.ToString
                            objParent.InsertBefore(elementArr, objParent.FirstChild)
                        End If

                        ' The IPv6 admission and rejection lists get the same counting step as the
                        ' IPv4 lists above.
                        arrayNodes = newXml1.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")

                        If arrayNodes.Count > 0 Then
                            objParent = arrayNodes(0).ParentNode
                            elementArr = newXml1.CreateElement("ArraySize")
                            elementArr.InnerText = arrayNodes.Count.ToString
                            objParent.InsertBefore(elementArr, objParent.FirstChild)
                        End If
                        arrayNodes = newXml1.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")

                        If arrayNodes.Count > 0 Then
                            objParent = arrayNodes(0).ParentNode
                            elementArr = newXml1.CreateElement("ArraySize")
                            elementArr.InnerText = arrayNodes.Count.ToString
                            objParent.InsertBefore(elementArr, objParent.FirstChild)
                        End If

                    End If


                    ''Rel-2.1 E


                    xmlString = newXml1.SelectSingleNode("//Filtering").InnerXml



                Catch ex As Exception

                End Try

                ' Normally returns the children of Filtering without the wrapper. If the inner Try
                ' failed, for example because no Filtering element exists, xmlString still holds
                ' the whole text loaded before it, without any added counts.
                Return xmlString
            Catch ex As Exception
                Return Nothing
            Finally
                arrayNodes = Nothing
                objParent = Nothing
                newXml1 = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Writes both enable flags every time and adds the PacketFiltering block only when packet
        ''' filtering is on. Values are inserted with String.Format and no escaping, so they must
        ''' not contain XML markup characters.
        ''' </summary>
        Public Shared Function GetPacketFilteringData(ByVal target As CIPFiltering) As String

            Dim xmlStrString As String
            Dim sb As New StringBuilder

            sb.Append("<Filtering>")

            ' These appends run before the Try, so a Nothing target throws to the caller instead
            ' of giving Nothing.
            sb.Append(String.Format("<IPAddressFilteringEnable>{0}</IPAddressFilteringEnable>", target.IPAddressFilteringEnable))

            sb.Append(String.Format("<PacketFilteringEnable>{0}</PacketFilteringEnable>", target.PacketFilteringEnable))

            Try

                If target.IsPacketFilteringEnable Then

                    sb.Append("<PacketFiltering>")
                    sb.Append(String.Format("<DefaultPolicy>{0}</DefaultPolicy>", target.PacketFiltering.DefaultPolicy))

                    sb.Append("<AddressRangeList>")
                    ' ArraySize is always written as 100, whatever the number of AddressRange
                    ' entries that follow; with two ranges the list still says 100.
                    sb.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))
                    For i As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1
                        Dim addressRange As CAddressRange = target.PacketFiltering.AddressRangeList(i)

                        sb.Append("<AddressRange>")
                        ' Index is the 1-based list position, so the third range gets
                        ' <Index>3</Index>.
                        sb.Append(String.Format("<Index>{0}</Index>", (i + 1)))
                        sb.Append(String.Format("<Enable>{0}</Enable>", addressRange.Enable))
                        sb.Append(String.Format("<AddressInOut>{0}</AddressInOut>", addressRange.AddressInOut))
                        sb.Append(String.Format("<AddressType>{0}</AddressType>", addressRange.AddressType))

                        ' Unedited, changed and new entries send their real addresses. Deleted,
                        ' empty and unregistered entries still send the range with its index but
                        ' with blank addresses. Any other flag value writes no address element.
                        Select Case CType(addressRange.EditFlag, CEnumDefine.EEditFlag)
                            Case CEnumDefine.EEditFlag.NotEdited, CEnumDefine.EEditFlag.Changed, CEnumDefine.EEditFlag.Creation
                                ' AddressType must equal "IPv4", "IPv6" or "Mac" to get an address
                                ' element; any other type writes none, whatever the flag.
                                If addressRange.AddressType = "IPv4" Then
                                    sb.Append("<IPv4Address>")
                                    sb.Append(String.Format("<StartAddress>{0}</StartAddress>", addressRange.IPv4Address.StartAddress))
                                    sb.Append(String.Format("<EndAddress>{0}</EndAddress>", addressRange.IPv4Address.EndAddress))
                                    sb.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    sb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", addressRange.IPv6Address))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    sb.Append(String.Format("<MacAddress>{0}</MacAddress>", addressRange.MacAddress))
                                End If
                            ' For an IPv4 range the blank form is
                            ' <IPv4Address><StartAddress></StartAddress><EndAddress></EndAddress></IPv4Address>.
                            Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.EmptyPacketFilterData, CEnumDefine.EEditFlag.NotRegistered
                                If addressRange.AddressType = "IPv4" Then
                                    sb.Append("<IPv4Address>")
                                    sb.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                    sb.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                    sb.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    sb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    sb.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                                End If

                        End Select

                        ' AddressPolicy is written for every range, whatever its edit flag or
                        ' type.
                        sb.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", addressRange.AddressPolicy))
                        sb.Append("</AddressRange>")



                    Next


                    sb.Append("</AddressRangeList>")
                    sb.Append("</PacketFiltering>")
                End If
                sb.Append("</Filtering>")
                xmlStrString = sb.ToString()

                Return xmlStrString
            Catch ex As Exception
                Return Nothing
            Finally

            End Try

        End Function


        ''' <summary>
        ''' Produces only the AddressRangeList fragment, built the same way as in
        ''' GetPacketFilteringData but without the Filtering, PacketFiltering or DefaultPolicy
        ''' wrapper. When packet filtering is off it returns an empty string, not Nothing.
        ''' </summary>
        Public Shared Function GetPacketFilteringDataStatus(ByVal target As CIPFiltering) As String

            Dim xmlStrString As String
            Dim sb As New StringBuilder

            Try

                ' Unlike GetPacketFilteringData, a Nothing target throws inside the Try here and
                ' so gives Nothing.
                If target.IsPacketFilteringEnable Then

                    sb.Append("<AddressRangeList>")
                    ' ArraySize is fixed at 100 here as well, independent of the loop count.
                    sb.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))
                    For i As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1
                        Dim addressRange As CAddressRange = target.PacketFiltering.AddressRangeList(i)

                        sb.Append("<AddressRange>")
                        sb.Append(String.Format("<Index>{0}</Index>", (i + 1)))
                        sb.Append(String.Format("<Enable>{0}</Enable>", addressRange.Enable))
                        sb.Append(String.Format("<AddressInOut>{0}</AddressInOut>", addressRange.AddressInOut))
                        sb.Append(String.Format("<AddressType>{0}</AddressType>", addressRange.AddressType))

                        ' The edit-flag rule matches GetPacketFilteringData: deleted, empty and
                        ' unregistered entries keep their index but are sent with blank addresses.
                        Select Case CType(addressRange.EditFlag, CEnumDefine.EEditFlag)
                            Case CEnumDefine.EEditFlag.NotEdited, CEnumDefine.EEditFlag.Changed, CEnumDefine.EEditFlag.Creation
                                If addressRange.AddressType = "IPv4" Then
                                    sb.Append("<IPv4Address>")
                                    sb.Append(String.Format("<StartAddress>{0}</StartAddress>", addressRange.IPv4Address.StartAddress))
                                    sb.Append(String.Format("<EndAddress>{0}</EndAddress>", addressRange.IPv4Address.EndAddress))
                                    sb.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    sb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", addressRange.IPv6Address))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    sb.Append(String.Format("<MacAddress>{0}</MacAddress>", addressRange.MacAddress))
                                End If
                            Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.EmptyPacketFilterData, CEnumDefine.EEditFlag.NotRegistered
                                If addressRange.AddressType = "IPv4" Then
                                    sb.Append("<IPv4Address>")
                                    sb.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                    sb.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                    sb.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    sb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    sb.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                                End If

                        End Select

                        sb.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", addressRange.AddressPolicy))
                        sb.Append("</AddressRange>")



                    Next


                    sb.Append("</AddressRangeList>")
                End If

                xmlStrString = sb.ToString()

                Return xmlStrString
            Catch ex As Exception
                Return Nothing
            Finally

            End Try

        End Function


        ''' <summary>
        ''' Reads a packet-filter check response and stores its NG and OK results on target. The
        ''' results are the totals, the array sizes and the Index of each FilterNG or FilterOK
        ''' entry, in document order. Returns True on success. If any total or ArraySize node is
        ''' missing, reading InnerText throws and the method returns False.
        ''' </summary>
        Public Shared Function GetPacketFilteringDataValidationResponse(ByVal xmlMessage As String, ByRef target As CIPFiltering) As Boolean

            Dim xmlDoc As New XmlDocument()
            Dim xmlDoc1 As New XmlDocument()
            Dim nodes As XmlNodeList
            Dim PacketFilterNgDetails As CPacketFilterDataCheck = New CPacketFilterDataCheck()
            Dim PacketFilterOkDetails As CPacketFilterDataCheck = New CPacketFilterDataCheck()

            Try

                xmlDoc.LoadXml(xmlMessage)

                'total Count
                PacketFilterNgDetails.TotalCount = xmlDoc.SelectSingleNode("//TotalNGCount").InnerText
                ' TotalCount and ArraySize are given the raw InnerText strings of the matched
                ' nodes.
                PacketFilterNgDetails.ArraySize = xmlDoc.SelectSingleNode("//PacketFilterNGList/ArraySize").InnerText

                PacketFilterOkDetails.TotalCount = xmlDoc.SelectSingleNode("//TotalOKCount").InnerText
                PacketFilterOkDetails.ArraySize = xmlDoc.SelectSingleNode("//PacketFilterOKList/ArraySize").InnerText
                nodes = xmlDoc.SelectNodes("//PacketFilterNGList/FilterNG/Index")
                'NG Index Values
                For Each node As XmlNode In nodes
                    ' Each Index node is reloaded as its own document so that //Index finds just
                    ' that node; for <Index>7</Index> the value 7 is added. Text that is not a
                    ' number makes Convert.ToInt32 throw, and the method returns False.
                    xmlDoc1.LoadXml(node.OuterXml)
                    PacketFilterNgDetails.IndexList.Add(Convert.ToInt32(xmlDoc1.SelectSingleNode("//Index").InnerText))
                Next
                ' The NG result is stored before the OK list is read. If the OK part then throws,
                ' target keeps the new NG data while the method returns False.
                target.GetPacketFilteringTotalNGData = PacketFilterNgDetails.Copy()

                nodes = xmlDoc.SelectNodes("//PacketFilterOKList/FilterOK/Index")
                'OK Index Values
                For Each node As XmlNode In nodes
                    xmlDoc1.LoadXml(node.OuterXml)
                    PacketFilterOkDetails.IndexList.Add(Convert.ToInt32(xmlDoc1.SelectSingleNode("//Index").InnerText))
                Next

                target.GetPacketFilteringTotalOKData = PacketFilterOkDetails.Copy()
                Return True
            Catch ex As Exception
                Return False
            Finally
                nodes = Nothing
                xmlDoc = Nothing
                xmlDoc1 = Nothing
            End Try

        End Function

        ''' <summary>
        ''' 「FTPClient」情報をシリアライズする。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As CDeviceNetworkSetting, _
                                                                 ByVal MessageNamespace As String) As String

            Dim xmlString As String
            Try
                ' The FtpClient part is serialized whole with no count insertion; any error gives
                ' Nothing.
                xmlString = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(Network.CFtpClient), MessageNamespace)

                Return xmlString
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

#End Region

#Region "public string GetDeviceNetworkSetting_Ftpd"
        ''' <summary>
        ''' 「Ftpd」情報をシリアライズする。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' GetValueResult応答データ作成で使用する。
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As CDeviceNetworkSetting, _
                                                            ByVal MessageNamespace As String) As String

            Dim xmlString As String
            Try
                ' The Ftpd part is serialized as is; a Nothing target or serializer failure gives
                ' Nothing.
                xmlString = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(Network.CFtpd), MessageNamespace)

                Return xmlString
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

#End Region

#Region "public string GetDeviceNetworkSetting_Ipp、Http、DeviceNetworkSetting_Snmp、User"
        ''' <summary>
        ''' 「Ipp」情報をシリアライズする。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As CDeviceNetworkSetting, _
                                                           ByVal MessageNamespace As String) As String

            Dim xmlString As String

            Dim newXml = New XmlDocument()
            Dim xmlnsManager As XmlNamespaceManager
            Dim arrayNodes As XmlNodeList
            Dim elementArr As XmlElement
            Dim objParent As XmlNode

            Try

                ' The serialized text is reloaded so that ArraySize counts can be placed before
                ' the PrinterUri and Operation items.
                xmlString = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(Network.CIpp), MessageNamespace)

                newXml.LoadXml(xmlString)
                xmlnsManager = New XmlNamespaceManager(newXml.NameTable)
                xmlnsManager.AddNamespace("m", MessageNamespace)

                ''Add Array Size manually

                Try

                    arrayNodes = newXml.SelectNodes("//PrinterUriList/PrinterUri")

                    ' With two PrinterUri entries, <ArraySize>2</ArraySize> becomes the first
                    ' child of their parent list; an empty list gets no count.
                    If arrayNodes.Count > 0 Then
                        objParent = arrayNodes(0).ParentNode
                        elementArr = newXml.CreateElement("ArraySize")
                        elementArr.InnerText = arrayNodes.Count.ToString
                        objParent.InsertBefore(elementArr, objParent.FirstChild)
                    End If

                    arrayNodes = newXml.SelectNodes("//OperationList/Operation")

                    If arrayNodes.Count > 0 Then
                        objParent = arrayNodes(0).ParentNode
                        elementArr = newXml.CreateElement("ArraySize")
                        elementArr.InnerText = arrayNodes.Count.ToString
                        objParent.InsertBefore(elementArr, objParent.FirstChild)
                    End If

                    ' Only the children of the Ipp element are returned, without the Ipp wrapper.
                    xmlString = newXml.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception

                End Try

                ' If the inner Try failed, this returns the full serialized text from before the
                ' reload, still wrapped in Ipp and with no counts added.
                Return xmlString
            Catch ex As Exception
                Return Nothing
            Finally
                arrayNodes = Nothing
                objParent = Nothing
                newXml = Nothing
            End Try

        End Function

        ''' <summary>
        ''' 「Http」情報をシリアライズする。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As CDeviceNetworkSetting, _
                                                            ByVal MessageNamespace As String) As String

            Dim xmlString As String
            Dim newXml = New XmlDocument()
            Dim xmlnsManager As XmlNamespaceManager
            Dim arrayNodes As XmlNodeList
            Dim elementArr As XmlElement
            Dim objParent As XmlNode
            ' The copy is taken outside the Try, so a Nothing target throws to the caller. The
            ' password fields below are changed on the copy.
            Dim newObject As CDeviceNetworkSetting = target.Copy()
            Try

                ' Unless the counter password is marked for writing, both password fields are
                ' cleared so neither carries a value.
                If newObject.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                    newObject.Http.WebDavServerSetting.CounterPassword = Nothing
                    newObject.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If
                'When get the value and inital flag check is true then the condition will be made enabled and Current passwordas sysadm
                If newObject.Http.WebDavServerSetting.IsInitialPasswordCheck = True Then
                    ' This runs after the clearing step, so with the initial-password check on,
                    ' the current password is set to INITIAL_COUNTER_PASSWORD even when the write
                    ' flag is off.
                    newObject.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If
                'INITIAL PASSWORD CHECK not used for SERIALISATION
                newObject.Http.WebDavServerSetting.InitialPasswordCheck = Nothing
                xmlString = CXmlSerializeUtility.GetSerializedXml(newObject.Http, GetType(Network.CHttp), MessageNamespace)
                newXml.LoadXml(xmlString)
                xmlnsManager = New XmlNamespaceManager(newXml.NameTable)
                xmlnsManager.AddNamespace("m", MessageNamespace)

                ''Add Array Size manually

                Try

                    ' //Port matches every Port element in the document, but only the first one's
                    ' parent gets the ArraySize, holding the total; with two ports in one list it
                    ' reads 2.
                    arrayNodes = newXml.SelectNodes("//Port")

                    If arrayNodes.Count > 0 Then
                        objParent = arrayNodes(0).ParentNode
                        elementArr = newXml.CreateElement("ArraySize")
                        elementArr.InnerText = arrayNodes.Count.ToString
                        objParent.InsertBefore(elementArr, objParent.FirstChild)
                    End If
                    xmlString = newXml.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception

                End Try

                'EMPTY STRING should not be retained inside the tag, so placed condition
                xmlString = xmlString.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' Self-closing password elements are expanded into an open and close pair. These
                ' replacements also run when the inner Try failed, and then act on the full
                ' serialized text.
                xmlString = xmlString.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")
                Return xmlString
            Catch ex As Exception
                ' Any error, including one raised by the replacements above, returns Nothing.
                Return Nothing
            Finally
                arrayNodes = Nothing
                objParent = Nothing
                newXml = Nothing
            End Try

        End Function

#End Region

    End Class
End Namespace
