' Converts between device-setting objects and the XML fragments exchanged in network-setting
' messages. Several methods serialize one section of a CDeviceNetworkSetting through
' CXmlSerializeUtility, reload the result into an XmlDocument, and insert an ArraySize element in
' front of repeated child lists. They then return only the inner XML of the section's root
' element. The packet-filtering section can also be built by hand with a StringBuilder, and
' GetPacketFilteringDataValidationResponse reads the matching validation reply back into a
' CIPFiltering. The remaining helpers pull a BoxID or a deserialized result out of a reply, copy
' box names onto address-book entries, and cut or swap elements in raw XML text.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box

Namespace Utility
Partial Public Class CMessageUtility

#Region "GetExtractedBoxID (Ext GetProcessDataComplete)"

    ''' <summary>
    ''' Extract the BoxID xml Element from xml string
    ''' </summary>
    ''' <param name="xmlMessage">BoxID xml Element string</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>String BoxID</returns>
    Public Shared Function ExtractBoxID(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        ' LoadXml sits outside the Try, so malformed or Nothing input raises an exception to the
        ' caller instead of producing an empty result.
        xmlDocument.LoadXml(xmlMessage)

        Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        Dim xmlNode As Xml.XmlNode
        Try
            ' The query returns the text child of the first BoxID element anywhere in the
            ' document. An element such as <BoxID/> has no text child, so it yields Nothing just
            ' like a missing element.
            xmlNode = xmlDocument.SelectSingleNode("//BoxID/text()")
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        ' A missing BoxID gives an empty string rather than Nothing, so callers can test the
        ' result with a plain string comparison.
        If xmlNode Is Nothing Then
            Return ""
        Else
            Return xmlNode.Value
        End If
    End Function
#End Region


#Region "SetDevRptSetPackageDataResult (Ext GetDevRptSetPackageDataResult)"
    ''' <summary>
    ''' Set DevRptSetPackageDataResult.
    ''' </summary>
    ''' <param name="xmlMessage">message data to set</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>CDevRptSetPackageDataResult</returns>
    Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataResult
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        ' As in ExtractBoxID, a parse failure here is not caught and reaches the caller; only the
        ' lookup and deserialization below are guarded.
        xmlDocument.LoadXml(xmlMessage)

        ' set namespace manager.
        Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        ' If no m:DevRptSetPackageDataResult element exists in MessageNamespace, SelectSingleNode
        ' yields Nothing and reading OuterXml throws. The Catch turns that case, and any
        ' deserialization failure, into a Nothing result.
        Try
            ' return get serialized object.
            Return CXmlSerializeUtility.GetDeserializedObject(xmlDocument.SelectSingleNode("//m:DevRptSetPackageDataResult", _
                                                xmlNamespaceManager).OuterXml, GetType(Message.CDevRptSetPackageDataResult), _
                                                MessageNamespace)
        Catch ex As Exception
            ' return empty value.
            Return Nothing
        End Try
    End Function
#End Region

#Region "SetBoxNameToAbbr"
    ''' <summary>
    ''' Set Box name to AbbrList item.
    ''' </summary>
    Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As CAbbrCollection, ByVal boxlist As CUserBoxList)
        ' Either list being Nothing leaves every abbr unchanged.
        If abbrlist Is Nothing OrElse boxlist Is Nothing Then
            Return
        End If
        ' Maps each BoxID to its box name. Assignment through the indexer means a repeated BoxID
        ' keeps the name of the last box in boxlist, and a BoxID of Nothing would be rejected by
        ' Hashtable as a null key.
        Dim boxnames As New Hashtable
        For Each boxitem As CBoxInfo In boxlist
            boxnames(boxitem.BoxID) = boxitem.Name
        Next boxitem

        For Each abbr As CAbbr In abbrlist
            ' Only entries whose send mode is a box are touched. Other entries and box entries
            ' whose BoxID is absent from boxlist keep their current name.
            If abbr.IsSendModeTypeBox Then
                If boxnames.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) Then
                    ' Convert.ToString turns a stored Nothing name into an empty string, so the
                    ' entry never receives Nothing from this assignment.
                    abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(boxnames.Item(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))

                End If
            End If
        Next abbr
    End Sub
#End Region

    ''' <summary>
    ''' Gives "" for a missing node, otherwise node.Value. Value is filled for text and attribute
    ''' nodes, while for an element node XmlNode.Value is Nothing, so pass a text() or attribute
    ''' node.
    ''' </summary>
    Private Shared Function isNullStr(ByVal node As System.Xml.XmlNode) As String
        If node Is Nothing Then
            Return ""
        Else
            Return node.Value
        End If
    End Function


#Region "DelTag (for LDAP, FTP, SMB)"

    ''' <summary>
    ''' Delete tag 
    ''' </summary>
    Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
        Dim startPoint As Integer = 0
        Dim endPoint As Integer = 0
        Dim endTag As String = ""

        ' deleteTag must be non-empty because its first character is read. A bare name is wrapped,
        ' so "Pwd" becomes "<Pwd>", while a value already starting with "<" is used as given.
        If Not deleteTag.Substring(0, 1) = "<" Then
            deleteTag = "<" + deleteTag + ">"
        End If

        ' Only the first occurrence of the start tag is found. The end tag is built by inserting
        ' "/" after "<", so "<Pwd>" gives "</Pwd>", and endPoint is the position just past that
        ' closing tag.
        startPoint = xmlString.IndexOf(deleteTag)
        endTag = deleteTag
        endTag = endTag.Insert(1, "/")
        endPoint = xmlString.IndexOf(endTag) + endTag.Length

        ' With no open tag present, the self-closing form is tried: inserting " /" before the
        ' final ">" turns "<Pwd>" into "<Pwd />". Every such occurrence is removed, and the text
        ' comes back unchanged if none exists.
        If (startPoint = -1) Then
            Dim nullEndTag As String = deleteTag
            nullEndTag = nullEndTag.Insert(nullEndTag.Length - 1, " /")
            If (xmlString.IndexOf(nullEndTag) >= 0) Then
                Return xmlString.Replace(nullEndTag, "")
            End If
            Return xmlString
        Else


            ' Removes the first element from its start tag through its closing tag. For
            ' "<a><Pwd>x</Pwd></a>", startPoint is 3 and endPoint is 9 + 6 = 15, so 12 characters
            ' go and "<a></a>" remains.
            Return xmlString.Remove(startPoint, endPoint - startPoint)
        End If
    End Function

    ''' <summary>
    ''' Replace tag 
    ''' </summary>
    Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
        Dim startPoint As Integer = 0
        Dim endPoint As Integer = 0
        Dim endTag As String = ""

        ' Same tag handling as delTag: a bare name is wrapped in angle brackets, and deleteTag
        ' must not be empty.
        If Not deleteTag.Substring(0, 1) = "<" Then
            deleteTag = "<" + deleteTag + ">"
        End If

        ' The first start tag and the end of the first matching closing tag bound the text to be
        ' swapped.
        startPoint = xmlString.IndexOf(deleteTag)
        endTag = deleteTag
        endTag = endTag.Insert(1, "/")
        endPoint = xmlString.IndexOf(endTag) + endTag.Length

        ' Unlike delTag, the self-closing form is not searched for, so "<Pwd />" alone leaves the
        ' text unchanged.
        If (startPoint = -1) Then
            Return xmlString
        Else
            ' Removing first and then inserting at the same startPoint puts repString exactly
            ' where the element began. For example, "<a><Pwd>x</Pwd></a>" with repString
            ' "<Pwd>y</Pwd>" yields "<a><Pwd>y</Pwd></a>".
            xmlString = xmlString.Remove(startPoint, endPoint - startPoint)
            xmlString = xmlString.Insert(startPoint, repString)
            Return xmlString
        End If
    End Function

#End Region

#Region "GetDeviceNetworkSetting_Bonjour (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Gets Device Network Bonjour Setting
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>string of data</returns>
    Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        Try
            ' Serializes just the Bonjour section. Any failure, including a Nothing target, gives
            ' Nothing rather than an exception.
            Return CXmlSerializeUtility.GetSerializedXml(target.Bonjour, _
                                                GetType(Network.CBonjour), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
#Region "GetDeviceNetworkSetting_Filtering (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Gets Device Network Filtering Setting
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>string of data</returns>
    Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode
        Dim xmlElement As Xml.XmlElement
        Try
            Dim content As String
            ' The clearing below is done on the object returned by Copy rather than on target, so
            ' the caller's setting keeps its lists.
            Dim tmpTargetCopy As CDeviceNetworkSetting = target.Copy
            ' Exactly one of the two filtering modes is sent. With address filtering on, the
            ' packet-filtering part is dropped and the rest goes through the serializer. Otherwise
            ' the four address lists are dropped and the XML is built by GetPacketFilteringData.
            If tmpTargetCopy.IPFiltering.IsIPAddressFilteringEnable = True Then
                tmpTargetCopy.IPFiltering.PacketFiltering = Nothing
                content = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.IPFiltering, _
                                                                GetType(Network.CIPFiltering), MessageNamespace)
            Else
                tmpTargetCopy.IPFiltering.Admission = Nothing
                tmpTargetCopy.IPFiltering.Rejection = Nothing
                tmpTargetCopy.IPFiltering.IPv6Admission = Nothing
                tmpTargetCopy.IPFiltering.IPv6Rejection = Nothing
                content = GetPacketFilteringData(tmpTargetCopy.IPFiltering)
            End If
            ' If GetPacketFilteringData returned Nothing, loading fails here and the outer Catch
            ' returns Nothing.
            xmlDocument.LoadXml(content)

            ' Set Namespace
            Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Try
                ' ArraySize is added only for the serializer path, because GetPacketFilteringData
                ' already writes its own ArraySize element.
                If tmpTargetCopy.IPFiltering.IsIPAddressFilteringEnable = True Then
                    ' Admission/AddressRangeList
                    xmlNodeList = xmlDocument.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    ' The count covers every match in the document but is written only into the
                    ' first match's parent, ahead of its children. Three Admission ranges give
                    ' <AddressRangeList><ArraySize>3</ArraySize><AddressRange>….
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' Rejection/AddressRangeList
                    xmlNodeList = xmlDocument.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' IPv6Admission/AddressRangeList
                    xmlNodeList = xmlDocument.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' IPv6Rejection/AddressRangeList
                    xmlNodeList = xmlDocument.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If
                End If
                ' Return serialized object in string.
                Return xmlDocument.SelectSingleNode("//Filtering").InnerXml
            Catch ex As Exception
            End Try
            ' Reached only when the block above throws, for example when no Filtering element
            ' exists and InnerXml is read from Nothing. The original string is returned, so
            ' ArraySize elements inserted into the document are not in it.
            Return content
        Catch ex As Exception
            ' return empty value.
            Return Nothing
        Finally
            ' Clearing these locals in Finally runs on every return path, including the early
            ' Return inside the inner Try.
            xmlNodeList = Nothing
            xmlNode = Nothing
            xmlDocument = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Hand-builds the &lt;Filtering&gt; fragment for packet filtering, nesting PacketFiltering,
    ''' AddressRangeList and one AddressRange per list entry inside it.
    ''' </summary>
    Public Shared Function GetPacketFilteringData(ByVal target As Network.CIPFiltering) As String
        Dim _buff As New System.Text.StringBuilder
        '------ Start Header ------
        _buff.Append("<Filtering>")

        '** IPAddressFilteringEnable
        _buff.Append(String.Format("<IPAddressFilteringEnable>{0}</IPAddressFilteringEnable>", target.IPAddressFilteringEnable))

        '** PacketFilteringEnable
        _buff.Append(String.Format("<PacketFilteringEnable>{0}</PacketFilteringEnable>", target.PacketFilteringEnable))
        Try
            ' With packet filtering off, the result holds only the two enable flags inside
            ' <Filtering></Filtering>.
            If target.IsPacketFilteringEnable Then
                '------ Start PacketFiltering ------
                _buff.Append("<PacketFiltering>")
                '** DefaultPolicy
                _buff.Append(String.Format("<DefaultPolicy>{0}</DefaultPolicy>", target.PacketFiltering.DefaultPolicy))

                '------ Start AddressRangeList ------
                _buff.Append("<AddressRangeList>")
                ' ArraySize is the fixed value 100, independent of how many AddressRange entries
                ' follow. With three entries the element still reads 100.
                _buff.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))
                Dim _addressrange As Network.Parameter.CAddressRange
                ' A Nothing PacketFiltering or AddressRangeList throws inside the Try, and the
                ' whole method then returns Nothing.
                For i As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1
                    _addressrange = target.PacketFiltering.AddressRangeList(i)
                    _buff.Append("<AddressRange>")
                    ' Index is 1-based, so the first list entry is written as <Index>1</Index>.
                    _buff.Append(String.Format("<Index>{0}</Index>", i + 1))
                    _buff.Append(String.Format("<Enable>{0}</Enable>", _addressrange.Enable))
                    _buff.Append(String.Format("<AddressInOut>{0}</AddressInOut>", _addressrange.AddressInOut))
                    _buff.Append(String.Format("<AddressType>{0}</AddressType>", _addressrange.AddressType))
                    ' Appended, Modified and Registered entries carry their real address.
                    ' NotRegistered and Deleted entries keep an address element of the right type
                    ' with empty values. Any other flag writes no address element at all.
                    Select Case _addressrange.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Registered
                            ' The address element is chosen by exact, case-sensitive match on
                            ' "IPv4", "IPv6" or "Mac". Any other AddressType writes no address
                            ' element, while the surrounding fields are still written.
                            If _addressrange.AddressType = "IPv4" Then
                                _buff.Append("<IPv4Address>")
                                _buff.Append(String.Format("<StartAddress>{0}</StartAddress>", _addressrange.IPv4Address.StartAddress))
                                _buff.Append(String.Format("<EndAddress>{0}</EndAddress>", _addressrange.IPv4Address.EndAddress))
                                _buff.Append("</IPv4Address>")
                            Else
                                If _addressrange.AddressType = "IPv6" Then
                                    _buff.Append(String.Format("<IPv6Address>{0}</IPv6Address>", _addressrange.IPv6Address))
                                Else
                                    If _addressrange.AddressType = "Mac" Then
                                        _buff.Append(String.Format("<MacAddress>{0}</MacAddress>", _addressrange.MacAddress))
                                    End If
                                End If
                            End If
                        ' The empty variants keep the element structure of the entry's type. An
                        ' IPv4 entry becomes
                        ' <IPv4Address><StartAddress></StartAddress><EndAddress></EndAddress></IPv4Address>.
                        Case Common.CEnumDefine.EEditFlag.NotRegistered, Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Deleted
                            If _addressrange.AddressType = "IPv4" Then
                                _buff.Append("<IPv4Address>")
                                _buff.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                _buff.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                _buff.Append("</IPv4Address>")
                            Else
                                If _addressrange.AddressType = "IPv6" Then
                                    _buff.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                                Else
                                    If _addressrange.AddressType = "Mac" Then
                                        _buff.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                                    End If
                                End If
                            End If
                    End Select
                    ' AddressPolicy is written for every entry whatever its edit flag, and closes
                    ' the AddressRange.
                    _buff.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", _addressrange.AddressPolicy))
                    _buff.Append("</AddressRange>")
                Next
                _buff.Append("</AddressRangeList>")

                _buff.Append("</PacketFiltering>")
            End If
            ' The closing Filtering tag is written whether or not packet filtering is on, so both
            ' branches give one well-formed root for Filtering's caller to load.
            _buff.Append("</Filtering>")
            Return _buff.ToString()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Produces only the AddressRangeList part of GetPacketFilteringData, with the same per-entry
    ''' rules. It has no Filtering or PacketFiltering wrapper, no enable flags and no DefaultPolicy.
    ''' </summary>
    Public Shared Function GetPacketFilteringDataStatus(ByVal target As Network.CIPFiltering) As String
        Dim _buff As New System.Text.StringBuilder
        Try
            ' With packet filtering off, nothing is appended and the result is an empty string,
            ' not Nothing. Here a Nothing target also lands in the Catch and gives Nothing.
            If target.IsPacketFilteringEnable Then
                '------ Start PacketFiltering ------
                '------ Start AddressRangeList ------
                _buff.Append("<AddressRangeList>")
                ' As in GetPacketFilteringData, ArraySize is the constant 100 rather than the
                ' entry count.
                _buff.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))
                Dim _addressrange As Network.Parameter.CAddressRange
                For i As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1
                    _addressrange = target.PacketFiltering.AddressRangeList(i)
                    _buff.Append("<AddressRange>")
                    _buff.Append(String.Format("<Index>{0}</Index>", i + 1))
                    _buff.Append(String.Format("<Enable>{0}</Enable>", _addressrange.Enable))
                    _buff.Append(String.Format("<AddressInOut>{0}</AddressInOut>", _addressrange.AddressInOut))
                    _buff.Append(String.Format("<AddressType>{0}</AddressType>", _addressrange.AddressType))
                    Select Case _addressrange.EditFlag
                        Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Registered
                            If _addressrange.AddressType = "IPv4" Then
                                _buff.Append("<IPv4Address>")
                                _buff.Append(String.Format("<StartAddress>{0}</StartAddress>", _addressrange.IPv4Address.StartAddress))
                                _buff.Append(String.Format("<EndAddress>{0}</EndAddress>", _addressrange.IPv4Address.EndAddress))
                                _buff.Append("</IPv4Address>")
                            Else
                                If _addressrange.AddressType = "IPv6" Then
                                    _buff.Append(String.Format("<IPv6Address>{0}</IPv6Address>", _addressrange.IPv6Address))
                                Else
                                    If _addressrange.AddressType = "Mac" Then
                                        _buff.Append(String.Format("<MacAddress>{0}</MacAddress>", _addressrange.MacAddress))
                                    End If
                                End If
                            End If
                        Case Common.CEnumDefine.EEditFlag.NotRegistered, Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Deleted
                            If _addressrange.AddressType = "IPv4" Then
                                _buff.Append("<IPv4Address>")
                                _buff.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                _buff.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                _buff.Append("</IPv4Address>")
                            Else
                                If _addressrange.AddressType = "IPv6" Then
                                    _buff.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                                Else
                                    If _addressrange.AddressType = "Mac" Then
                                        _buff.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                                    End If
                                End If
                            End If
                    End Select
                    _buff.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", _addressrange.AddressPolicy))
                    _buff.Append("</AddressRange>")
                Next
                _buff.Append("</AddressRangeList>")

            End If
            ' Entries are numbered from 1 in list order, matching the Index values written by
            ' GetPacketFilteringData for the same list.
            Return _buff.ToString()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads a validation reply into two CPacketFilterDataCheck objects, one for rejected (NG)
    ''' entries and one for accepted (OK) entries, and stores copies of them on target. Returns True
    ''' on success and False on any failure.
    ''' </summary>
    Public Shared Function GetPacketFilteringDataValidationResponse(ByVal xmlMessage As String, ByRef target As Network.CIPFiltering) As Boolean
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlDoc As New Xml.XmlDocument
        Dim packetFilterNGCheck As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CPacketFilterDataCheck
        Dim packetFilterOKCheck As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CPacketFilterDataCheck
        Try
            ' Each of the four lookups below must find its element. A missing one makes InnerText
            ' throw, and the method returns False.
            xmlDocument.LoadXml(xmlMessage)
            packetFilterNGCheck.TotalCount = xmlDocument.SelectSingleNode("//TotalNGCount").InnerText

            packetFilterNGCheck.ArraySize = xmlDocument.SelectSingleNode("//PacketFilterNGList/ArraySize").InnerText

            packetFilterOKCheck.TotalCount = xmlDocument.SelectSingleNode("//TotalOKCount").InnerText

            packetFilterOKCheck.ArraySize = xmlDocument.SelectSingleNode("//PacketFilterOKList/ArraySize").InnerText

            xmlNodeList = xmlDocument.SelectNodes("//PacketFilterNGList/FilterNG/Index")

            ' Each Index node is reloaded into the scratch document xmlDoc so that "//Index" finds
            ' that node alone. Querying the full document would always give the first Index.
            ' Convert.ToInt32 throws on non-numeric text, which also ends in False.
            For Each xmlNode As System.Xml.XmlNode In xmlNodeList
                xmlDoc.LoadXml(xmlNode.OuterXml)

                packetFilterNGCheck.IndexList.Add(Convert.ToInt32(xmlDoc.SelectSingleNode("//Index").InnerText))

            Next xmlNode
            ' The NG result is stored before the OK list is read. A failure in the OK part
            ' therefore returns False with target already holding the new NG data and its old OK
            ' data.
            target.GetPacketFilteringTotalNGData = packetFilterNGCheck.Copy

            xmlNodeList = xmlDocument.SelectNodes("//PacketFilterOKList/FilterOK/Index")

            For Each xmlNode As System.Xml.XmlNode In xmlNodeList
                xmlDoc.LoadXml(xmlNode.OuterXml)

                packetFilterOKCheck.IndexList.Add(Convert.ToInt32(xmlDoc.SelectSingleNode("//Index").InnerText))

            Next xmlNode
            target.GetPacketFilteringTotalOKData = packetFilterOKCheck.Copy
            ' True means both lists were parsed and both copies assigned to target.
            Return True
        Catch ex As Exception
            Return False
        Finally
            xmlNodeList = Nothing
            xmlDocument = Nothing
            xmlDoc = Nothing
        End Try
    End Function
#End Region
#Region "GetDeviceNetworkSetting_FtpClient (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Gets Device Network FtpClient Setting
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>string of data</returns>
    Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        Try
            ' Serializes only the FtpClient section, with no ArraySize handling, and returns
            ' Nothing on any failure.
            Return CXmlSerializeUtility.GetSerializedXml(target.FtpClient, _
                                                GetType(Network.CFtpClient), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
#Region "GetDeviceNetworkSetting_Ftpd (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Set Device Network Ftp Server Setting 
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>string of data</returns>
    Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        Try
            ' Same pattern as the FtpClient method, for the Ftpd section.
            Return CXmlSerializeUtility.GetSerializedXml(target.Ftpd, _
                                                GetType(Network.CFtpd), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region
#Region "GetDeviceNetworkSetting_Ipp (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Set Device Network Ipp Setting
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>string of data</returns>
    Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode
        Dim xmlElement As Xml.XmlElement
        Try
            Dim _content As String
            ' A failure to serialize or parse here is caught by the outer Catch and gives Nothing.
            _content = CXmlSerializeUtility.GetSerializedXml(target.Ipp, _
                                                GetType(Network.CIpp), MessageNamespace)
            xmlDocument.LoadXml(_content)

            ' Set Namespace
            Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Try
                ' PrinterUriList
                xmlNodeList = xmlDocument.SelectNodes("//PrinterUriList/PrinterUri")
                ' Each list gets its count as a leading ArraySize. Two PrinterUri elements give
                ' <PrinterUriList><ArraySize>2</ArraySize><PrinterUri>…. An empty list gets no
                ' ArraySize element.
                If xmlNodeList.Count > 0 Then
                    xmlNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDocument.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                End If

                ' OperationList
                xmlNodeList = xmlDocument.SelectNodes("//OperationList/Operation")
                If xmlNodeList.Count > 0 Then
                    xmlNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDocument.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                End If

                ' Return serialized object in string.
                Return xmlDocument.SelectSingleNode("//Ipp").InnerXml
            Catch ex As Exception
            End Try
            ' Reached only if the inner block threw, for example with no Ipp element. The
            ' unmodified serializer output is returned, without the ArraySize elements.
            Return _content
        Catch ex As Exception
            ' return empty value.
            Return Nothing
        Finally
            xmlNodeList = Nothing
            xmlNode = Nothing
            xmlDocument = Nothing
        End Try
    End Function
#End Region
#Region "GetDeviceNetworkSetting_Http (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Set Device Network Http Setting
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>string of data</returns>
    Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode
        Dim xmlElement As Xml.XmlElement

        ' Copy is called before the Try, so a Nothing target raises an exception to the caller.
        ' The password edits below apply to the object returned by Copy.
        Dim _target As CDeviceNetworkSetting = target.Copy
        Try
            ' When the counter password is not to be written, both password fields are cleared so
            ' they serialize empty.
            If _target.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                _target.Http.WebDavServerSetting.CounterPassword = Nothing
                _target.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
            End If
            ' This runs after the clearing above. With IsCounterPasswordWrite False and
            ' IsInitialPasswordCheck True, CurrentCounterPassword still ends up as
            ' INITIAL_COUNTER_PASSWORD while CounterPassword stays Nothing.
            If _target.Http.WebDavServerSetting.IsInitialPasswordCheck = True Then
                _target.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
            End If
            ' InitialPasswordCheck is cleared only after it has been read above, so the decision
            ' is made before the field is blanked for serialization.
            _target.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

            Dim _content As String
            _content = CXmlSerializeUtility.GetSerializedXml(_target.Http, _
                                                GetType(Network.CHttp), MessageNamespace)
            xmlDocument.LoadXml(_content)

            ' Set Namespace
            Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Try
                ' Port
                xmlNodeList = xmlDocument.SelectNodes("//Port")
                ' Every Port element in the whole document is counted, and ArraySize goes in front
                ' of the first Port's parent's children. Two sibling Port elements give
                ' <ArraySize>2</ArraySize>.
                If xmlNodeList.Count > 0 Then
                    xmlNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDocument.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                End If

                ' Return serialized object in string.
                _content = xmlDocument.SelectSingleNode("//Http").InnerXml
            Catch ex As Exception
            End Try
            ' Expand empty password tags
            _content = _content.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
            ' These replacements run on both paths, so they also apply to the full serializer
            ' output when the inner block failed. Only the exact form "<Name />" is rewritten into
            ' an explicit empty pair.
            _content = _content.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")
            Return _content
        Catch ex As Exception
            ' return empty value.
            Return Nothing
        Finally
            xmlNodeList = Nothing
            xmlNode = Nothing
            xmlDocument = Nothing
        End Try
    End Function
#End Region
#Region "GetDeviceNetworkSetting_Ldap (for SaveDeviceNetworkSetting)"
    ''' <summary>
    ''' Sets Device Network Ldap Setting.
    ''' </summary>
    ''' <param name="target">DeviceNetworkSetting Data object</param>
    ''' <param name="MessageNamespace">Namespace</param>
    Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As CDeviceNetworkSetting, _
                                            ByVal MessageNamespace As String) As String
        ' Load xml data to document object.
        Dim xmlDocument As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode
        Try
            Dim _content As String
            ' Any failure in serializing or parsing here gives Nothing through the outer Catch.
            _content = CXmlSerializeUtility.GetSerializedXml(target.Ldap, _
                                                GetType(Network.CLdap), MessageNamespace)
            xmlDocument.LoadXml(_content)

            ' Set Namespace
            Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)

            Try
                ' Server and Option
                xmlNodeList = xmlDocument.SelectNodes("//Server")
                ' All Server elements anywhere are counted, and ArraySize is placed first under
                ' the first Server's parent.
                If xmlNodeList.Count > 0 Then
                    xmlNode = xmlNodeList(0).ParentNode
                    Dim xmlElement As Xml.XmlElement = xmlDocument.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                End If

                ' Return serialized object in string.
                _content = xmlDocument.SelectSingleNode("//Ldap").InnerXml
            Catch ex As Exception
            End Try

            ' Every opening <AuthenticationUserList> tag gets <ArraySize>1</ArraySize> as its
            ' first child, whatever the number of users it holds. A self-closing
            ' <AuthenticationUserList /> does not match and stays as it is.
            _content = _content.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")


            Return _content
        Catch ex As Exception
            ' return empty value.
            Return Nothing
        Finally
            xmlNodeList = Nothing
            xmlNode = Nothing
            xmlDocument = Nothing
        End Try
    End Function
#End Region


End Class
End Namespace
