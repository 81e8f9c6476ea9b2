' Translates between device-setting data objects and the XML text of device messages, through
' Shared methods that keep no state. Incoming messages are loaded into an XmlDocument and read by
' XPath, either for single values, for a deserialized result object, or for the OK/NG index lists
' of a packet-filter check. Outgoing network-setting sections are serialized with
' CXmlSerializeUtility and reloaded. Each repeated list then gets an ArraySize element in front,
' and the result is cut down to the inner XML of the section root. Packet-filter entries are
' written by hand with StringBuilder. Failures mostly come back as Nothing or False instead of
' exceptions.
#Region " Imports "

Imports System
Imports System.Xml
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

#End Region

Namespace Utility
Partial Public Class CMessageUtility

#Region " Message (Temporarily) "

    ''' <summary>
    ''' Extract BoxID from xml message.
    ''' </summary>
    ''' <param name="xmlMessage">Xml message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return BoxID string.</returns>
    ''' <remarks></remarks>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim oDoc As XmlDocument = New XmlDocument

        ' LoadXml sits outside the Try, so malformed XML reaches the caller as an exception; only
        ' the node lookup below is guarded.
        oDoc.LoadXml(xmlMessage)
        Dim oNsMgr As New XmlNamespaceManager(oDoc.NameTable)
        oNsMgr.AddNamespace("m", MessageNamespace)

        Dim oNode As XmlNode
        Try
            ' text() selects the text child of the first BoxID anywhere in the document. The
            ' unprefixed name matches only BoxID elements in no namespace. An empty <BoxID/> has
            ' no text node, so it yields "" just as an absent element does.
            oNode = oDoc.SelectSingleNode("//BoxID/text()")
        Catch ex As Exception
            oNode = Nothing
        End Try

        If oNode Is Nothing Then
            Return ""
        Else
            Return oNode.Value
        End If
    End Function

    ''' <summary>
    ''' Send ~~/set/package/data response impots to RMS.
    ''' </summary>
    ''' <param name="xmlMessage">Xml message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return ~~/set/package/data response major objects.</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
        Dim oDoc As XmlDocument = New XmlDocument
        Dim oNsMgr As XmlNamespaceManager

        ' As in ExtractBoxID, a load failure is not caught here and reaches the caller.
        oDoc.LoadXml(xmlMessage)
        oNsMgr = New XmlNamespaceManager(oDoc.NameTable)
        oNsMgr.AddNamespace("m", MessageNamespace)

        Try
            ' The m prefix binds the element name to MessageNamespace. A missing element makes
            ' SelectSingleNode return Nothing and the OuterXml access then throws. The Catch turns
            ' that, or a deserialization failure, into a Nothing result.
            Return DirectCast(CXmlSerializeUtility.GetDeserializedObject(oDoc.SelectSingleNode("//m:DevRptSetPackageDataResult", oNsMgr).OuterXml, GetType(Message.CDevRptSetPackageDataResult), MessageNamespace), Message.CDevRptSetPackageDataResult)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Set box name to abbreviation list.
    ''' </summary>
    ''' <param name="abbrlist">Target abbreviation list.</param>
    ''' <param name="boxlist">Box list.</param>
    ''' <remarks></remarks>
    Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As CAbbrCollection, ByVal boxlist As CUserBoxList)
        Dim oBoxNames As Hashtable
        Dim oBox As CBoxInfo

        ' Either list being Nothing makes the call a no-op.
        If Not abbrlist Is Nothing AndAlso Not boxlist Is Nothing Then
            oBoxNames = New Hashtable

            ' Box names are indexed by BoxID; if two boxes share an ID, the later one in boxlist
            ' wins.
            For Each oBox In boxlist
                oBoxNames(oBox.BoxID) = oBox.Name
            Next

            For Each oAbbr As CAbbr In abbrlist
                ' Only box-mode send entries whose BoxID is known are renamed; every other entry
                ' keeps its current name. Example: with boxes {"01" to "Sales"}, an entry with
                ' BoxID "01" gets Name "Sales" and one with "02" is left alone.
                If oAbbr.IsSendModeTypeBox() AndAlso oBoxNames.ContainsKey(oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    oAbbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oBoxNames(oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Get node value or empty string.
    ''' </summary>
    ''' <param name="node">Target node.</param>
    ''' <returns>Return node value.</returns>
    ''' <remarks></remarks>
    Private Shared Function isNullStr(ByVal node As XmlNode) As String
        ' Meant for text or attribute nodes: for an element node, Value is Nothing in System.Xml,
        ' so the result would be Nothing rather than "".
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value
        End If
    End Function

    ''' <summary>
    ''' replace string as xmlMessage with deleteTag
    ''' </summary>
    ''' <param name="xmlString">Target replace string.</param>
    ''' <param name="deleteTag">When replace string is empty.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
        Dim startTagIndex As Integer = 0
        Dim endTagIndex As Integer = 0
        Dim endTag As String = ""

        ' deleteTag must be non-empty, since Substring(0, 1) throws on an empty string. A bare
        ' name such as Foo becomes <Foo>, and a value already starting with < is used as given.
        If deleteTag.Substring(0, 1) <> "<" Then
            deleteTag = "<" & deleteTag & ">"
        End If

        ' Only an exact <Foo> with no attributes is found, and only its first occurrence.
        startTagIndex = xmlString.IndexOf(deleteTag)
        endTag = deleteTag
        endTag = endTag.Insert(1, "/")
        ' The end tag is the start tag with / after the <, so <Foo> pairs with </Foo>. The removal
        ' span runs from the first start tag through the end of the first end tag. Example: in
        ' <a><Foo>x</Foo></a>, start is 3 and end is 9 + 6 = 15, so Remove(3, 12) leaves <a></a>.
        endTagIndex = xmlString.IndexOf(endTag) + endTag.Length

        If startTagIndex = -1 Then
            Dim singleTag As String = deleteTag
            ' With no paired element, the self-closing form is tried instead: <Foo> becomes <Foo
            ' /> by inserting " /" before the >. Every occurrence of that form is then removed.
            singleTag = singleTag.Insert(singleTag.Length - 1, " /")
            If xmlString.IndexOf(singleTag) >= 0 Then
                xmlString = xmlString.Replace(singleTag, "")
            End If
            Return xmlString
        Else
            xmlString = xmlString.Remove(startTagIndex, endTagIndex - startTagIndex)
            Return xmlString
        End If
    End Function

    ''' <summary>
    '''  replace string as xmlMessage with deleteTag
    ''' </summary>
    ''' <param name="xmlString">Target replace string.</param>
    ''' <param name="deleteTag">replace string.</param>
    ''' <param name="repString">When replace string is empty.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
        Dim startTagIndex As Integer = 0
        Dim endTagIndex As Integer = 0
        Dim endTag As String = ""

        ' Tag handling matches delTag, but there is no self-closing fallback, so when no <Foo>
        ' element exists the input comes back unchanged.
        If deleteTag.Substring(0, 1) <> "<" Then
            deleteTag = "<" & deleteTag & ">"
        End If

        startTagIndex = xmlString.IndexOf(deleteTag)
        endTag = deleteTag
        endTag = endTag.Insert(1, "/")
        endTagIndex = xmlString.IndexOf(endTag) + endTag.Length

        If startTagIndex = -1 Then
            Return xmlString
        Else
            ' The paired element is cut out and repString is put at the same index. Example:
            ' <a><Foo>x</Foo></a> with repString <Bar/> gives <a><Bar/></a>.
            xmlString = xmlString.Remove(startTagIndex, endTagIndex - startTagIndex)
            xmlString = xmlString.Insert(startTagIndex, repString)
            Return xmlString
        End If
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_Bonjour.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' The Bonjour section is serialized as it stands; any serialization exception returns
            ' Nothing.
            Return CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(CBonjour), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_Filtering.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim oRetXmlString As String
        Dim oDoc As New XmlDocument
        Dim oNodeList As XmlNodeList
        Dim oNode As XmlNode

        Try
            ' The edits below are made on the value returned by Copy, not on target itself.
            Dim tmpTargetCopy As Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            ' The two filtering modes send different data. With IP address filtering on, the
            ' packet-filter data is dropped and the object is serialized. Otherwise the four
            ' address lists are dropped and GetPacketFilteringData builds the XML by hand,
            ' including its own <Filtering> root.
            If tmpTargetCopy.IPFiltering.IsIPAddressFilteringEnable Then
                tmpTargetCopy.IPFiltering.PacketFiltering = Nothing
                oRetXmlString = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.IPFiltering, GetType(CIPFiltering), MessageNamespace)
            Else
                tmpTargetCopy.IPFiltering.Admission = Nothing
                tmpTargetCopy.IPFiltering.Rejection = Nothing
                tmpTargetCopy.IPFiltering.IPv6Admission = Nothing
                tmpTargetCopy.IPFiltering.IPv6Rejection = Nothing

                oRetXmlString = GetPacketFilteringData(tmpTargetCopy.IPFiltering)
            End If

            ' Both branches must yield XML containing a Filtering element, since the lookup below
            ' reads //Filtering. A Nothing from GetPacketFilteringData makes this load throw, and
            ' the outer Catch then returns Nothing.
            oDoc.LoadXml(oRetXmlString)
            Dim nsMgr As New XmlNamespaceManager(oDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                If tmpTargetCopy.IPFiltering.IsIPAddressFilteringEnable Then
                    ' Each address list gets an ArraySize first child holding its entry count.
                    ' Example: three AddressRange entries under Admission give
                    ' <ArraySize>3</ArraySize> before the first one; an empty list gets none. The
                    ' packet-filter branch skips this step because GetPacketFilteringData already
                    ' writes its own ArraySize.
                    oNodeList = oDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")

                    If oNodeList.Count > 0 Then
                        oNode = oNodeList(0).ParentNode
                        Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                        ArraySizeElement.InnerText = oNodeList.Count.ToString
                        oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                    End If

                    oNodeList = oDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")

                    If oNodeList.Count > 0 Then
                        oNode = oNodeList(0).ParentNode
                        Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                        ArraySizeElement.InnerText = oNodeList.Count.ToString
                        oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                    End If

                    oNodeList = oDoc.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")

                    If oNodeList.Count > 0 Then
                        oNode = oNodeList(0).ParentNode
                        Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                        ArraySizeElement.InnerText = oNodeList.Count.ToString
                        oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                    End If

                    oNodeList = oDoc.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")

                    If oNodeList.Count > 0 Then
                        oNode = oNodeList(0).ParentNode
                        Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                        ArraySizeElement.InnerText = oNodeList.Count.ToString
                        oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                    End If
                End If

                ' InnerXml drops the <Filtering> wrapper so only its children are returned. If
                ' anything in this inner block throws, the error is swallowed and the serialized
                ' string from before the block is returned.
                oRetXmlString = oDoc.SelectSingleNode("//Filtering").InnerXml
            Catch ex As Exception

            End Try

            Return oRetXmlString
        Catch ex As Exception
            Return Nothing
        Finally
            oNodeList = Nothing
            oNode = Nothing
            oDoc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' filetring all data
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <returns> return Triming XML String</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPacketFilteringData(ByVal target As Device.AdminSetting.Network.CIPFiltering) As String
        Dim oSb As New StringBuilder
        Dim oAdderssRange As CAddressRange

        ' The root and both enable flags are always written. The flags take the raw property
        ' values, while the block below is gated by IsPacketFilteringEnable.
        oSb.Append("<Filtering>")
        oSb.Append(String.Format("<IPAddressFilteringEnable>{0}</IPAddressFilteringEnable>", target.IPAddressFilteringEnable))
        oSb.Append(String.Format("<PacketFilteringEnable>{0}</PacketFilteringEnable>", target.PacketFilteringEnable))

        Try
            If target.IsPacketFilteringEnable Then
                oSb.Append("<PacketFiltering>")
                oSb.Append(String.Format("<DefaultPolicy>{0}</DefaultPolicy>", target.PacketFiltering.DefaultPolicy))
                oSb.Append("<AddressRangeList>")
                ' ArraySize is written as the constant 100, not the number of entries that follow.
                oSb.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))

                ' Entries are numbered from 1 by list position, so the first item gets
                ' <Index>1</Index>.
                For i As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1
                    oAdderssRange = target.PacketFiltering.AddressRangeList(i)
                    oSb.Append("<AddressRange>")
                    oSb.Append(String.Format("<Index>{0}</Index>", i + 1))
                    oSb.Append(String.Format("<Enable>{0}</Enable>", oAdderssRange.Enable))
                    oSb.Append(String.Format("<AddressInOut>{0}</AddressInOut>", oAdderssRange.AddressInOut))
                    oSb.Append(String.Format("<AddressType>{0}</AddressType>", oAdderssRange.AddressType))

                    ' Live entries (Appended, Registered, Modified) send their real address.
                    ' Deleted and NotRegistered entries keep their slot but send the same elements
                    ' empty; an IPv4 entry, for example, gets empty StartAddress and EndAddress.
                    ' Any other EditFlag writes no address element.
                    Select Case oAdderssRange.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Modified
                            ' AddressType is matched case-sensitively against IPv4, IPv6 and Mac.
                            ' Any other type gets no address element but still gets its other
                            ' fields.
                            If oAdderssRange.AddressType = "IPv4" Then
                                oSb.Append("<IPv4Address>")
                                oSb.Append(String.Format("<StartAddress>{0}</StartAddress>", oAdderssRange.IPv4Address.StartAddress))
                                oSb.Append(String.Format("<EndAddress>{0}</EndAddress>", oAdderssRange.IPv4Address.EndAddress))
                                oSb.Append("</IPv4Address>")
                            ElseIf oAdderssRange.AddressType = "IPv6" Then
                                oSb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", oAdderssRange.IPv6Address))
                            ElseIf oAdderssRange.AddressType = "Mac" Then
                                oSb.Append(String.Format("<MacAddress>{0}</MacAddress>", oAdderssRange.MacAddress))
                            End If
                        Case Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.NotRegistered
                            If oAdderssRange.AddressType = "IPv4" Then
                                oSb.Append("<IPv4Address>")
                                oSb.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                oSb.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                oSb.Append("</IPv4Address>")
                            ElseIf oAdderssRange.AddressType = "IPv6" Then
                                oSb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                            ElseIf oAdderssRange.AddressType = "Mac" Then
                                oSb.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                            End If
                    End Select
                    oSb.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", oAdderssRange.AddressPolicy))
                    oSb.Append("</AddressRange>")
                Next

                oSb.Append("</AddressRangeList>")
                oSb.Append("</PacketFiltering>")
            End If

            oSb.Append("</Filtering>")
            Return oSb.ToString

        Catch ex As Exception
            ' Any exception returns Nothing instead of partial XML, for example PacketFiltering
            ' being Nothing while packet filtering is enabled.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' filtering status String
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <returns>return filtering String</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPacketFilteringDataStatus(ByVal target As Device.AdminSetting.Network.CIPFiltering) As String
        Dim oSb As New StringBuilder
        Dim oAdderssRange As CAddressRange

        ' Builds the same AddressRangeList fragment as GetPacketFilteringData, without the
        ' Filtering root, the enable flags or DefaultPolicy. With packet filtering off it returns
        ' an empty string rather than Nothing.
        Try
            If target.IsPacketFilteringEnable Then
                oSb.Append("<AddressRangeList>")
                ' The same fixed ArraySize of 100 is used. The AddressRange layout below must stay
                ' in step with GetPacketFilteringData, since both write identical entries.
                oSb.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))

                For i As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1
                    oAdderssRange = target.PacketFiltering.AddressRangeList(i)

                    oSb.Append("<AddressRange>")
                    oSb.Append(String.Format("<Index>{0}</Index>", i + 1))
                    oSb.Append(String.Format("<Enable>{0}</Enable>", oAdderssRange.Enable))
                    oSb.Append(String.Format("<AddressInOut>{0}</AddressInOut>", oAdderssRange.AddressInOut))
                    oSb.Append(String.Format("<AddressType>{0}</AddressType>", oAdderssRange.AddressType))

                    Select Case oAdderssRange.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.Modified
                            If oAdderssRange.AddressType = "IPv4" Then
                                oSb.Append("<IPv4Address>")
                                oSb.Append(String.Format("<StartAddress>{0}</StartAddress>", oAdderssRange.IPv4Address.StartAddress))
                                oSb.Append(String.Format("<EndAddress>{0}</EndAddress>", oAdderssRange.IPv4Address.EndAddress))
                                oSb.Append("</IPv4Address>")
                            ElseIf oAdderssRange.AddressType = "IPv6" Then
                                oSb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", oAdderssRange.IPv6Address))
                            ElseIf oAdderssRange.AddressType = "Mac" Then
                                oSb.Append(String.Format("<MacAddress>{0}</MacAddress>", oAdderssRange.MacAddress))
                            End If
                        Case Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.NotRegistered
                            If oAdderssRange.AddressType = "IPv4" Then
                                oSb.Append("<IPv4Address>")
                                oSb.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                oSb.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                oSb.Append("</IPv4Address>")
                            ElseIf oAdderssRange.AddressType = "IPv6" Then
                                oSb.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                            ElseIf oAdderssRange.AddressType = "Mac" Then
                                oSb.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                            End If
                    End Select
                    oSb.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", oAdderssRange.AddressPolicy))
                    oSb.Append("</AddressRange>")
                Next
                oSb.Append("</AddressRangeList>")
            End If

            Return oSb.ToString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' filtering validation count
    ''' </summary>
    ''' <param name="xmlMessage">target xmlMessage</param>
    ''' <returns>filtering status object</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPacketFilteringDataValidationResponse(ByVal xmlMessage As String, ByRef target As Device.AdminSetting.Network.CIPFiltering) As Boolean
        Dim oDoc As New XmlDocument
        Dim oNodeList As XmlNodeList
        Dim oCheckList As New XmlDocument
        Dim oNGCheckList As New CPacketFilterDataCheck
        Dim oOKCheckList As New CPacketFilterDataCheck

        Try
            oDoc.LoadXml(xmlMessage)
            ' Counts and sizes are read first. A missing element makes InnerText throw, which
            ' returns False before target is touched.
            oNGCheckList.TotalCount = oDoc.SelectSingleNode("//TotalNGCount").InnerText
            oNGCheckList.ArraySize = oDoc.SelectSingleNode("//PacketFilterNGList/ArraySize").InnerText

            oOKCheckList.TotalCount = oDoc.SelectSingleNode("//TotalOKCount").InnerText
            oOKCheckList.ArraySize = oDoc.SelectSingleNode("//PacketFilterOKList/ArraySize").InnerText

            ' Index values under each FilterNG are collected in document order. Example: FilterNG
            ' entries with Index 2 and 5 give IndexList {2, 5}.
            oNodeList = oDoc.SelectNodes("//PacketFilterNGList/FilterNG/Index")

            For Each oNode As XmlNode In oNodeList
                ' Each Index node is reloaded into the scratch document so that //Index finds that
                ' node alone. A non-numeric value makes Convert.ToInt32 throw and the call return
                ' False.
                oCheckList.LoadXml(oNode.OuterXml)
                oNGCheckList.IndexList.Add(Convert.ToInt32(oCheckList.SelectSingleNode("//Index").InnerText))
            Next

            ' NG results are stored before the OK list is parsed. A failure in the OK part
            ' therefore returns False with only GetPacketFilteringTotalNGData updated.
            target.GetPacketFilteringTotalNGData = oNGCheckList.Copy

            oNodeList = oDoc.SelectNodes("//PacketFilterOKList/FilterOK/Index")

            For Each oNode As XmlNode In oNodeList
                oCheckList.LoadXml(oNode.OuterXml)
                oOKCheckList.IndexList.Add(Convert.ToInt32(oCheckList.SelectSingleNode("//Index").InnerText))
            Next

            target.GetPacketFilteringTotalOKData = oOKCheckList.Copy

            Return True
        Catch ex As Exception
            Return False
        Finally
            oNodeList = Nothing
            oDoc = Nothing
            oCheckList = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_FtpClient.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Plain serialization of the FtpClient section; any error gives Nothing.
            Return CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(CFtpClient), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_Ftpd.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Plain serialization of the Ftpd section; any error gives Nothing.
            Return CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(CFtpd), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_Ipp.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim oRetXmlString As String
        Dim oDoc As New XmlDocument
        Dim oNodeList As XmlNodeList
        Dim oNode As XmlNode

        Try
            oRetXmlString = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(CIpp), MessageNamespace)

            oDoc.LoadXml(oRetXmlString)
            Dim nsMgr As New XmlNamespaceManager(oDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' The path counts matches in the whole document but puts ArraySize under the
                ' parent of the first match. Example: two PrinterUri entries give
                ' <ArraySize>2</ArraySize> as the first child of PrinterUriList.
                oNodeList = oDoc.SelectNodes("//PrinterUriList/PrinterUri")
                If oNodeList.Count > 0 Then
                    oNode = oNodeList(0).ParentNode
                    Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                    ArraySizeElement.InnerText = oNodeList.Count.ToString
                    oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                End If

                ' OperationList gets its own count the same way, independent of the PrinterUri
                ' count.
                oNodeList = oDoc.SelectNodes("//OperationList/Operation")
                If oNodeList.Count > 0 Then
                    oNode = oNodeList(0).ParentNode
                    Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                    ArraySizeElement.InnerText = oNodeList.Count.ToString
                    oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                End If

                ' Only the Ipp section's children are returned. An exception in this block is
                ' swallowed, and the serialized string from before the block is returned.
                oRetXmlString = oDoc.SelectSingleNode("//Ipp").InnerXml
            Catch ex As Exception

            End Try

            Return oRetXmlString
        Catch ex As Exception
            Return Nothing
        Finally
            oNodeList = Nothing
            oNode = Nothing
            oDoc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_Http.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim oRetXmlString As String
        Dim oDoc As New XmlDocument
        Dim oNodeList As XmlNodeList
        Dim oNode As XmlNode
        ' Copy is taken before the Try, so an exception from it reaches the caller rather than
        ' becoming Nothing. All password edits below go to this copy.
        Dim oTmpSetting As Device.AdminSetting.CDeviceNetworkSetting = target.Copy

        Try
            ' Unless the counter password is to be written, both password fields are set to
            ' Nothing before serialization.
            If oTmpSetting.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                oTmpSetting.Http.WebDavServerSetting.CounterPassword = Nothing
                oTmpSetting.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
            End If
            ' This runs after the clearing step, so with the initial-password check on,
            ' CurrentCounterPassword carries INITIAL_COUNTER_PASSWORD even when the write flag is
            ' False.
            If oTmpSetting.Http.WebDavServerSetting.IsInitialPasswordCheck = True Then
                oTmpSetting.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
            End If
            ' InitialPasswordCheck is cleared only after its value has been used above.
            oTmpSetting.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

            oRetXmlString = CXmlSerializeUtility.GetSerializedXml(oTmpSetting.Http, GetType(CHttp), MessageNamespace)

            oDoc.LoadXml(oRetXmlString)
            Dim nsMgr As New XmlNamespaceManager(oDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' //Port matches Port elements anywhere in the section. Their total goes into an
                ' ArraySize under the first Port's parent.
                oNodeList = oDoc.SelectNodes("//Port")
                If oNodeList.Count > 0 Then
                    oNode = oNodeList(0).ParentNode
                    Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                    ArraySizeElement.InnerText = oNodeList.Count.ToString
                    oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                End If

                oRetXmlString = oDoc.SelectSingleNode("//Http").InnerXml
            Catch ex As Exception

            End Try

            ' Self-closing password elements are expanded into a start and end tag pair. Only the
            ' exact spelling with one space and no attributes is replaced. This also runs on the
            ' unedited string when the block above failed.
            oRetXmlString = oRetXmlString.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
            oRetXmlString = oRetXmlString.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

            Return oRetXmlString
        Catch ex As Exception
            Return Nothing
        Finally
            oNodeList = Nothing
            oNode = Nothing
            oDoc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get serialized xml from DeviceNetworkSetting_Ldap.
    ''' </summary>
    ''' <param name="target">Target object.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <returns>Return typed xml string.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim oRetXmlString As String
        Dim oDoc As New XmlDocument
        Dim oNodeList As XmlNodeList
        Dim oNode As XmlNode

        Try
            oRetXmlString = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(CLdap), MessageNamespace)

            oDoc.LoadXml(oRetXmlString)
            Dim nsMgr As New XmlNamespaceManager(oDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' Every Server element in the section is counted, and the total goes into an
                ' ArraySize under the parent of the first one.
                oNodeList = oDoc.SelectNodes("//Server")

                If oNodeList.Count > 0 Then
                    oNode = oNodeList(0).ParentNode
                    Dim ArraySizeElement As XmlElement = oDoc.CreateElement("ArraySize")
                    ArraySizeElement.InnerText = oNodeList.Count.ToString
                    oNode.InsertBefore(ArraySizeElement, oNode.FirstChild)
                End If

                ' Only the Ldap section's children are returned. An error in this block leaves the
                ' serialized string from before the block.
                oRetXmlString = oDoc.SelectSingleNode("//Ldap").InnerXml
            Catch ex As Exception

            End Try

            ' Every <AuthenticationUserList> start tag gets a fixed ArraySize of 1 as its first
            ' child. A self-closing form of the tag, or one with attributes, is not matched.
            oRetXmlString = oRetXmlString.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

            Return oRetXmlString
        Catch ex As Exception
            ' Errors from serializing, loading or the string edits give Nothing.
            Return Nothing
        Finally
            oNodeList = Nothing
            oNode = Nothing
            oDoc = Nothing
        End Try
    End Function

#End Region

End Class
End Namespace
