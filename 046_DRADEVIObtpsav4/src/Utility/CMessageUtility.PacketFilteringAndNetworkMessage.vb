' Turns parts of a device network setting into XML fragments for outgoing messages, and parses
' some device response XML back into objects. Most Get methods serialize one sub-object through
' CXmlSerializeUtility and load the result into an XmlDocument. They then put an ArraySize element
' holding the item count in front of each repeated list and return the inner XML of the root
' element. Packet filtering is instead written by hand with a StringBuilder, and the Filtering and
' Http methods edit a copy of the setting before serializing it. The only shared state is the
' constant below, and almost every method turns an exception into a Nothing or False result.
Imports System.Xml
Imports System.Text
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Becomes the current counter password in the Http output when the WebDAV setting asks for
        ''' an initial password check.
        ''' </summary>
        Const INITIAL_COUNTER_PASSWORD As String = "sysadm"


#Region "入出力通知のタグ内のデータをパースする"

        ''' <summary>
        ''' 入出力通知のデータをパースする
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevRptSetPackageDataResult(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Utility.Message.CDevRptSetPackageDataResult
            Dim _xmlDocument As New System.Xml.XmlDocument()
            ' LoadXml is outside the Try, so a malformed message throws to the caller instead of
            ' returning Nothing.
            _xmlDocument.LoadXml(xmlMessage)
            Dim _namespaceManager As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(_xmlDocument.NameTable)
            ' The "m" prefix is bound to the caller's namespace, so the path below finds the
            ' element only when it sits in exactly that namespace.
            _namespaceManager.AddNamespace("m", MessageNamespace)
            Dim prop As Utility.Message.CDevRptSetPackageDataResult
            Dim _devRptSetPackageDataResult As System.Xml.XmlNode
            Try
                ' If the element is not found, SelectSingleNode gives Nothing and reading OuterXml
                ' throws, so the catch returns Nothing.
                _devRptSetPackageDataResult = _xmlDocument.SelectSingleNode("//m:DevRptSetPackageDataResult", _namespaceManager)
                ' OuterXml passes the element together with its own tag, which the deserializer
                ' needs as the root of the object it builds.
                prop = CType(CXmlSerializeUtility.GetDeserializedObject(_devRptSetPackageDataResult.OuterXml, GetType(Utility.Message.CDevRptSetPackageDataResult), MessageNamespace), Utility.Message.CDevRptSetPackageDataResult)
                Return prop
            Catch ex As System.Exception
                _devRptSetPackageDataResult = Nothing
                ' A failed deserialization also ends here, so callers must treat Nothing as "no
                ' result" rather than as an empty result.
                Return Nothing
            End Try
        End Function

#End Region

#Region "BoxNameの設定"
        ''' <summary>
        '''  IDからBoxNameを取得
        ''' </summary>
        ''' <param name="abbrlist">宛先リスト</param>
        ''' <param name="boxlist">ボックスリスト</param>
        Public Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV69.Device.Address.CAbbrCollection, ByVal boxlist As DataObjectV69.Device.Box.CUserBoxList)
            ' If either list is Nothing, the method returns at once and no entry is changed.
            If (abbrlist Is Nothing) = True Then
                Exit Sub
            End If
            If (boxlist Is Nothing) = True Then
                Exit Sub
            End If

            ' Maps BoxID to box name. If two boxes share a BoxID, the later one in boxlist wins,
            ' because the indexer assignment overwrites.
            Dim BoxIDToName As Hashtable = New Hashtable
            For Each bxinfo As DataObjectV69.Device.Box.CBoxInfo In boxlist
                BoxIDToName(bxinfo.BoxID) = bxinfo.Name
            Next
            For Each abbr As DataObjectV69.Device.Address.CAbbr In abbrlist
                ' Only entries whose send mode is a box are updated. Other entries keep their Name
                ' even if they carry a BoxID.
                If abbr.IsSendModeTypeBox() = True Then
                    ' An unknown BoxID leaves the existing Name in place rather than clearing it.
                    ' For example, with box 1 named "Sales", an entry pointing at box 1 gets
                    ' "Sales" and an entry pointing at box 2 is untouched.
                    If (BoxIDToName.ContainsKey(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID) = True) Then
                        ' Convert.ToString is needed because the Hashtable hands back an Object.
                        abbr.SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(BoxIDToName(abbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                    End If
                End If
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Turns a missing node into an empty string. Otherwise it returns XmlNode.Value, which is
        ''' Nothing for element nodes, so it suits attribute and text nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As System.Xml.XmlNode) As String
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Removes one element by plain string search, from its first opening tag through the end
        ''' of the first closing tag after the string start. No XML parsing is done, so tags that
        ''' carry attributes are not matched.
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim startCount As Integer = 0
            Dim endCount As Integer = 0
            Dim endTag As String = ""

            ' A bare name is wrapped into an opening tag, so "Foo" becomes "<Foo>". A value
            ' already starting with "<" is used as given, and an empty value makes Substring
            ' throw.
            If deleteTag.Substring(0, 1) <> "<" Then deleteTag = "<" & deleteTag & ">"

            '検索開始文字位置の取得
            startCount = xmlString.IndexOf(deleteTag)

            '終了タグ生成
            endTag = deleteTag
            ' Inserting "/" after the "<" turns "<Foo>" into the closing tag "</Foo>".
            endTag = endTag.Insert(1, "/")

            '検索終了文字位置の取得
            endCount = xmlString.IndexOf(endTag) + endTag.Length

            ' When no opening tag exists, the method looks for the self-closing form of the same
            ' element instead.
            If startCount = -1 Then

                Dim deleteCloseTag As String = deleteTag
                ' Inserting before the final ">" turns "<Foo>" into "<Foo />", with exactly one
                ' space, which is the form XmlDocument writes for an empty element.
                deleteCloseTag = deleteCloseTag.Insert(deleteCloseTag.Length - 1, " /")

                If xmlString.IndexOf(deleteCloseTag) >= 0 Then
                    ' Replace removes every self-closing occurrence, while the path below removes
                    ' only the first element span.
                    xmlString = xmlString.Replace(deleteCloseTag, "")
                End If

                Return xmlString
            End If

            '文字列削除処理
            xmlString = xmlString.Remove(startCount, endCount - startCount)

            Return xmlString
        End Function

        ''' <summary>
        ''' Same search as delTag, but the removed span is replaced with repString. There is no
        ''' self-closing fallback, so "&lt;Foo /&gt;" alone is left as it is.
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim startCount As Integer = 0
            Dim endCount As Integer = 0
            Dim endTag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then deleteTag = "<" & deleteTag & ">"

            '検索開始文字位置の取得
            startCount = xmlString.IndexOf(deleteTag)

            '終了タグ生成
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")

            '検索終了文字位置の取得
            endCount = xmlString.IndexOf(endTag) + endTag.Length

            ' With no opening tag, the input comes back unchanged and repString is not added
            ' anywhere.
            If startCount = -1 Then
                Return xmlString
            End If

            '文字列削除処理
            xmlString = xmlString.Remove(startCount, endCount - startCount)
            '文字列挿入処理
            xmlString = xmlString.Insert(startCount, repString)

            ' repString takes the old start position. For example, "a<Foo>x</Foo>b" with "<Bar/>"
            ' gives "a<Bar/>b".
            Return xmlString
        End Function

#Region "Device.AdminSetting.CDeviceNetworkSetting Bonjour"

        ''' <summary>
        ''' Network.CBonjourをXml文字列に直列化するメソッド
        ''' </summary>
        ''' <param name="target">対象となる本体設定情報</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>成功時 Bonjour情報Xml文字列　、失敗時 Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Serializes only the Bonjour part. Any failure, including a Nothing target, returns
            ' Nothing.
            Try
                Dim _xmlDocument As String = CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DataObjectV69.Device.AdminSetting.Network.CBonjour), MessageNamespace)
                Return _xmlDocument
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Function

#End Region

#Region "Device.AdminSetting.CDeviceNetworkSetting Filtering"

        ''' <summary>
        ''' Device.AdminSetting.CDeviceNetworkSetting Filtering
        ''' </summary>
        ''' <param name="target">Device.AdminSetting.CDeviceNetworkSetting オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <returns>Filtering　情報(XML)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Builds the Filtering fragment. IP address filtering uses the serialized
            ' CIPFiltering, while packet filtering uses the hand-built XML from
            ' GetPacketFilteringData. Either way, the result is the content inside the <Filtering>
            ' root.
            Dim _xmlDocument As New System.Xml.XmlDocument()
            Dim _namespaceManager As System.Xml.XmlNamespaceManager
            Dim _xmlList As System.Xml.XmlNodeList
            Dim filteringData As String
            Dim _xmlRoot As System.Xml.XmlElement
            Dim _xmlParent As System.Xml.XmlNode
            Try
                Dim _TargetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
                If _TargetCopy.IPFiltering.IsIPAddressFilteringEnable = True Then
                    ' These assignments change a copy, so the caller's IPFiltering keeps
                    ' PacketFiltering and all four address lists.
                    _TargetCopy.IPFiltering.PacketFiltering = Nothing
                    ' In the IP address path, PacketFiltering was set to Nothing just above, so
                    ' the serializer writes the four address lists and not the packet filter list.
                    filteringData = CXmlSerializeUtility.GetSerializedXml(_TargetCopy.IPFiltering, GetType(DataObjectV69.Device.AdminSetting.Network.CIPFiltering), MessageNamespace)
                Else
                    _TargetCopy.IPFiltering.Admission = Nothing
                    _TargetCopy.IPFiltering.Rejection = Nothing
                    _TargetCopy.IPFiltering.IPv6Admission = Nothing
                    _TargetCopy.IPFiltering.IPv6Rejection = Nothing
                    ' The packet path builds its own XML, which already holds its ArraySize of
                    ' 100, so the count insertion below is skipped for it.
                    filteringData = CMessageUtility.GetPacketFilteringData(_TargetCopy.IPFiltering)
                End If

                ' If serialization or GetPacketFilteringData fails and yields a bad or Nothing
                ' string, LoadXml throws and the outer catch returns Nothing.
                _xmlDocument.LoadXml(filteringData)
                '名前空間の追加
                _namespaceManager = New System.Xml.XmlNamespaceManager(_xmlDocument.NameTable)
                ' The XPath expressions below use no prefix, so they match only elements that are
                ' in no namespace.
                _namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    ' This reads the caller's object, not the copy. The shown code never changes
                    ' this flag on the copy, so both give the same answer.
                    If target.IPFiltering.IsIPAddressFilteringEnable = True Then
                        ' "//" matches at any depth. With 3 AddressRange elements,
                        ' <ArraySize>3</ArraySize> becomes the first child of their
                        ' AddressRangeList, ahead of the ranges.
                        _xmlList = _xmlDocument.SelectNodes("//Admission/AddressRangeList/AddressRange")
                        ' An empty list gets no ArraySize element at all. This check also avoids
                        ' indexing into an empty node list.
                        If _xmlList.Count > 0 Then
                            _xmlParent = _xmlList(0).ParentNode
                            _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                            _xmlRoot.InnerText = _xmlList.Count.ToString()
                            _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                        End If
                        ' Same counting for the rejection list. If several parents match, all
                        ' ranges are counted but the element goes only under the first one's
                        ' parent.
                        _xmlList = _xmlDocument.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                        If _xmlList.Count > 0 Then
                            _xmlParent = _xmlList(0).ParentNode
                            _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                            _xmlRoot.InnerText = _xmlList.Count.ToString()
                            _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                        End If
                        ' IPv6 admission list, handled the same way as the IPv4 one.
                        _xmlList = _xmlDocument.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")
                        If _xmlList.Count > 0 Then
                            _xmlParent = _xmlList(0).ParentNode
                            _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                            _xmlRoot.InnerText = _xmlList.Count.ToString()
                            _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                        End If
                        ' IPv6 rejection list, handled the same way.
                        _xmlList = _xmlDocument.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")
                        If _xmlList.Count > 0 Then
                            _xmlParent = _xmlList(0).ParentNode
                            _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                            _xmlRoot.InnerText = _xmlList.Count.ToString()
                            _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                        End If
                    End If
                    ' InnerXml drops the <Filtering> wrapper. If that element is missing, the
                    ' exception is swallowed and filteringData stays the string before loading,
                    ' without the inserted ArraySize elements.
                    filteringData = _xmlDocument.SelectSingleNode("//Filtering").InnerXml
                Catch ex As System.Exception

                End Try
                ' Returns the root's inner XML, or the unchanged string when the inner step
                ' failed.
                Return filteringData
            Catch ex2 As System.Exception
                Return Nothing
            Finally
                ' The return value is already computed when Finally runs, so clearing these locals
                ' does not change it.
                _xmlList = Nothing
                _xmlParent = Nothing
                _xmlDocument = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes a whole &lt;Filtering&gt; element by hand: the two enable flags, then, when
        ''' packet filtering is on, the default policy and one AddressRange per list entry.
        ''' </summary>
        Public Shared Function GetPacketFilteringData(ByVal target As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As String
            Dim filteringData As New Text.StringBuilder()
            filteringData.Append("<Filtering>")
            ' These appends are outside the Try, so a Nothing target throws to the caller instead
            ' of returning Nothing.
            filteringData.Append(String.Format("<IPAddressFilteringEnable>{0}</IPAddressFilteringEnable>", target.IPAddressFilteringEnable))
            filteringData.Append(String.Format("<PacketFilteringEnable>{0}</PacketFilteringEnable>", target.PacketFilteringEnable))
            Try
                ' When packet filtering is off, the result is only the wrapper and the two flags,
                ' for example
                ' "<Filtering><IPAddressFilteringEnable>…</IPAddressFilteringEnable><PacketFilteringEnable>…</PacketFilteringEnable></Filtering>".
                If target.IsPacketFilteringEnable = True Then
                    filteringData.Append("<PacketFiltering>")
                    filteringData.Append(String.Format("<DefaultPolicy>{0}</DefaultPolicy>", target.PacketFiltering.DefaultPolicy))
                    filteringData.Append("<AddressRangeList>")
                    ' ArraySize is always written as 100, whatever the number of entries in the
                    ' list.
                    filteringData.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))
                    Dim addressRange As DataObjectV69.Device.AdminSetting.Network.Parameter.CAddressRange
                    ' Index is written as list position plus one, so the first entry gets Index 1.
                    For idx As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1 Step 1
                        addressRange = target.PacketFiltering.AddressRangeList(idx)
                        filteringData.Append("<AddressRange>")
                        filteringData.Append(String.Format("<Index>{0}</Index>", idx + 1))
                        filteringData.Append(String.Format("<Enable>{0}</Enable>", addressRange.Enable))
                        filteringData.Append(String.Format("<AddressInOut>{0}</AddressInOut>", addressRange.AddressInOut))
                        filteringData.Append(String.Format("<AddressType>{0}</AddressType>", addressRange.AddressType))
                        ' NotEdited, Creation and Changed entries carry their real address.
                        ' Deleted and EmptyPacketFilterData entries keep their slot with blank
                        ' address values. Any other flag writes no address element.
                        Select Case addressRange.EditFlag
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotEdited, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Creation, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Changed
                                ' AddressType is compared case-sensitively with "IPv4", "IPv6" and
                                ' "Mac". Any other value writes no address element, but the
                                ' entry's other fields are still written.
                                If addressRange.AddressType = "IPv4" Then
                                    filteringData.Append("<IPv4Address>")
                                    filteringData.Append(String.Format("<StartAddress>{0}</StartAddress>", addressRange.IPv4Address.StartAddress))
                                    filteringData.Append(String.Format("<EndAddress>{0}</EndAddress>", addressRange.IPv4Address.EndAddress))
                                    filteringData.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    filteringData.Append(String.Format("<IPv6Address>{0}</IPv6Address>", addressRange.IPv6Address))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    filteringData.Append(String.Format("<MacAddress>{0}</MacAddress>", addressRange.MacAddress))
                                End If
                            ' Blanking instead of skipping keeps Index, Enable and AddressPolicy
                            ' for the entry, so later entries keep their Index numbers.
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                                If addressRange.AddressType = "IPv4" Then
                                    filteringData.Append("<IPv4Address>")
                                    filteringData.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                    filteringData.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                    filteringData.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    filteringData.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    filteringData.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                                End If
                        End Select
                        filteringData.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", addressRange.AddressPolicy))
                        filteringData.Append("</AddressRange>")
                    Next

                    filteringData.Append("</AddressRangeList>")
                    filteringData.Append("</PacketFiltering>")
                End If
                filteringData.Append("</Filtering>")

                Return filteringData.ToString()
            Catch ex As System.Exception
                ' For example, a Nothing PacketFiltering while the flag is on ends here, and the
                ' partly built text is discarded.
                Return Nothing
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Writes the same AddressRange entries as GetPacketFilteringData, but only the
        ''' AddressRangeList itself, with no Filtering wrapper, enable flags or DefaultPolicy. When
        ''' packet filtering is off it returns an empty string, not Nothing.
        ''' </summary>
        Public Shared Function GetPacketFilteringDataStatus(ByVal target As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As String
            Dim filteringData As New Text.StringBuilder()
            Try
                If target.IsPacketFilteringEnable = True Then
                    filteringData.Append("<AddressRangeList>")
                    filteringData.Append(String.Format("<ArraySize>{0}</ArraySize>", 100))
                    Dim addressRange As DataObjectV69.Device.AdminSetting.Network.Parameter.CAddressRange
                    ' Numbering and the fixed ArraySize of 100 match GetPacketFilteringData, so
                    ' both outputs describe the entries the same way.
                    For idx As Integer = 0 To target.PacketFiltering.AddressRangeList.Count - 1 Step 1
                        addressRange = target.PacketFiltering.AddressRangeList(idx)
                        filteringData.Append("<AddressRange>")
                        filteringData.Append(String.Format("<Index>{0}</Index>", idx + 1))
                        filteringData.Append(String.Format("<Enable>{0}</Enable>", addressRange.Enable))
                        filteringData.Append(String.Format("<AddressInOut>{0}</AddressInOut>", addressRange.AddressInOut))
                        filteringData.Append(String.Format("<AddressType>{0}</AddressType>", addressRange.AddressType))
                        ' Same EditFlag mapping as GetPacketFilteringData. Deleted and empty
                        ' entries keep their slot with blank addresses.
                        Select Case addressRange.EditFlag
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotEdited, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Creation, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Changed
                                If addressRange.AddressType = "IPv4" Then
                                    filteringData.Append("<IPv4Address>")
                                    filteringData.Append(String.Format("<StartAddress>{0}</StartAddress>", addressRange.IPv4Address.StartAddress))
                                    filteringData.Append(String.Format("<EndAddress>{0}</EndAddress>", addressRange.IPv4Address.EndAddress))
                                    filteringData.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    filteringData.Append(String.Format("<IPv6Address>{0}</IPv6Address>", addressRange.IPv6Address))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    filteringData.Append(String.Format("<MacAddress>{0}</MacAddress>", addressRange.MacAddress))
                                End If
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                                If addressRange.AddressType = "IPv4" Then
                                    filteringData.Append("<IPv4Address>")
                                    filteringData.Append(String.Format("<StartAddress>{0}</StartAddress>", String.Empty))
                                    filteringData.Append(String.Format("<EndAddress>{0}</EndAddress>", String.Empty))
                                    filteringData.Append("</IPv4Address>")
                                ElseIf addressRange.AddressType = "IPv6" Then
                                    filteringData.Append(String.Format("<IPv6Address>{0}</IPv6Address>", String.Empty))
                                ElseIf addressRange.AddressType = "Mac" Then
                                    filteringData.Append(String.Format("<MacAddress>{0}</MacAddress>", String.Empty))
                                End If
                        End Select
                        filteringData.Append(String.Format("<AddressPolicy>{0}</AddressPolicy>", addressRange.AddressPolicy))
                        filteringData.Append("</AddressRange>")
                    Next
                    filteringData.Append("</AddressRangeList>")
                End If

                Return filteringData.ToString()
            Catch ex As System.Exception
                ' Unlike the enable-flag appends in GetPacketFilteringData, every read here is
                ' inside the Try, so a Nothing target also returns Nothing.
                Return Nothing
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Parses a packet filter check response into NG and OK collections on target. It returns
        ''' True only when every expected element was found.
        ''' </summary>
        Public Shared Function GetPacketFilteringDataValidationResponse(ByVal xmlMessage As String _
                                                                        , ByRef target As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As Boolean
            Dim _xmlDocument As New System.Xml.XmlDocument()
            Dim _xmlCheckDocument As New System.Xml.XmlDocument()
            Dim _xmlList As System.Xml.XmlNodeList
            Dim _ngCollection As New DataObjectV69.Device.AdminSetting.Network.Parameter.CPacketFilterDataCheck()
            Dim _okCollection As New DataObjectV69.Device.AdminSetting.Network.Parameter.CPacketFilterDataCheck()
            Try
                _xmlDocument.LoadXml(xmlMessage)
                ' Any missing count or ArraySize element makes InnerText throw on Nothing, and the
                ' method returns False. The text values go straight into these properties.
                _ngCollection.TotalCount = _xmlDocument.SelectSingleNode("//TotalNGCount").InnerText
                _ngCollection.ArraySize = _xmlDocument.SelectSingleNode("//PacketFilterNGList/ArraySize").InnerText
                _okCollection.TotalCount = _xmlDocument.SelectSingleNode("//TotalOKCount").InnerText
                _okCollection.ArraySize = _xmlDocument.SelectSingleNode("//PacketFilterOKList/ArraySize").InnerText
                ' Each Index is reloaded into its own document and read back as an Int32. A
                ' non-numeric value throws and ends in False.
                _xmlList = _xmlDocument.SelectNodes("//PacketFilterNGList/FilterNG/Index")
                For Each _xmlTmpNode As XmlNode In _xmlList
                    _xmlCheckDocument.LoadXml(_xmlTmpNode.OuterXml)
                    _ngCollection.IndexList.Add(Convert.ToInt32(_xmlCheckDocument.SelectSingleNode("//Index").InnerText))
                Next
                ' The NG data is stored before the OK list is read. A failure after this point
                ' returns False with target already holding the new NG data but its old OK data.
                target.GetPacketFilteringTotalNGData = _ngCollection.Copy()
                _xmlList = _xmlDocument.SelectNodes("//PacketFilterOKList/FilterOK/Index")
                For Each _xmlTmpNode As XmlNode In _xmlList
                    _xmlCheckDocument.LoadXml(_xmlTmpNode.OuterXml)
                    _okCollection.IndexList.Add(Convert.ToInt32(_xmlCheckDocument.SelectSingleNode("//Index").InnerText))
                Next
                ' A copy is stored, so later changes to the local collections do not reach target.
                target.GetPacketFilteringTotalOKData = _okCollection.Copy()
                Return True
            Catch ex As Exception
                Return False
            Finally
                _xmlList = Nothing
                _xmlDocument = Nothing
                _xmlCheckDocument = Nothing
            End Try
        End Function

#End Region

#Region "Device.AdminSetting.CDeviceNetworkSetting FtpClient"

        ''' <summary>
        ''' Device.CDeviceNetworkSetting の FtpClient　をオブジェクトから直列化する。
        ''' </summary>
        ''' <param name="target">Device.AdminSetting.CDeviceNetworkSetting オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <returns>成功時xml文字列  失敗時 Nothing</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Serializes only the FtpClient part. Any failure returns Nothing.
            Try
                Dim _xmlDocument As String = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(DataObjectV69.Device.AdminSetting.Network.CFtpClient), MessageNamespace)
                Return _xmlDocument
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Function

#End Region

#Region "Device.AdminSetting.CDeviceNetworkSetting Ftpd"

        ''' <summary>
        ''' Device.CDeviceNetworkSetting　の Ftpd をオブジェクトから直列化する。
        ''' </summary>
        ''' <param name="target">Device.AdminSetting.CDeviceNetworkSetting オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <returns>成功時Ftpd設定情報Xml文字列　失敗時 Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Serializes only the Ftpd part. Any failure returns Nothing.
            Try
                Dim _xmlDocument As String = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(DataObjectV69.Device.AdminSetting.Network.CFtpd), MessageNamespace)
                Return _xmlDocument
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Function

#End Region

#Region "Device.AdminSetting.CDeviceNetworkSetting Ipp"

        ''' <summary>
        ''' Device.AdminSetting.CDeviceNetworkSetting Ipp
        ''' </summary>
        ''' <param name="target">Device.AdminSetting.CDeviceNetworkSetting オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <returns>Ipp情報(Xml)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Serializes the Ipp part, adds ArraySize counts for the printer URI and operation
            ' lists, and returns the content of the <Ipp> root.
            Dim _xmlDocument As New System.Xml.XmlDocument()
            Dim _namespaceManager As System.Xml.XmlNamespaceManager
            Dim _xmlList As System.Xml.XmlNodeList
            Dim _ippData As String
            Dim _xmlRoot As System.Xml.XmlElement
            Dim _xmlParent As System.Xml.XmlNode
            Try
                _ippData = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(DataObjectV69.Device.AdminSetting.Network.CIpp), MessageNamespace)
                _xmlDocument.LoadXml(_ippData)

                '名前空間の追加
                _namespaceManager = New System.Xml.XmlNamespaceManager(_xmlDocument.NameTable)
                _namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    ' With 2 PrinterUri elements, <ArraySize>2</ArraySize> becomes the first child
                    ' of their PrinterUriList. An empty list gets no ArraySize.
                    _xmlList = _xmlDocument.SelectNodes("//PrinterUriList/PrinterUri")
                    If _xmlList.Count > 0 Then
                        _xmlParent = _xmlList(0).ParentNode
                        _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                        _xmlRoot.InnerText = _xmlList.Count.ToString()
                        _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                    End If

                    ' The operation list is counted the same way. This runs in the same inner Try,
                    ' so a failure here also skips the root stripping below.
                    _xmlList = _xmlDocument.SelectNodes("//OperationList/Operation")
                    If _xmlList.Count > 0 Then
                        _xmlParent = _xmlList(0).ParentNode
                        _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                        _xmlRoot.InnerText = _xmlList.Count.ToString()
                        _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                    End If
                    ' If <Ipp> is not found at no-namespace level, the inner catch keeps _ippData
                    ' as the full serialized string without the inserted counts.
                    _ippData = _xmlDocument.SelectSingleNode("//Ipp").InnerXml
                Catch ex As System.Exception

                End Try
                Return _ippData
            Catch ex2 As System.Exception
                Return Nothing
            Finally
                _xmlList = Nothing
                _xmlParent = Nothing
                _xmlDocument = Nothing
            End Try
        End Function

#End Region

#Region "Device.AdminSetting.CDeviceNetworkSetting Http"

        ''' <summary>
        ''' Device.AdminSetting.CDeviceNetworkSetting Http
        ''' </summary>
        ''' <param name="target">Device.AdminSetting.CDeviceNetworkSetting オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <returns>Http情報(Xml)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Serializes the Http part after setting its WebDAV counter password fields on a copy,
            ' then adds an ArraySize count for the ports.
            Dim _xmlDocument As New System.Xml.XmlDocument()
            Dim _namespaceManager As System.Xml.XmlNamespaceManager
            Dim _xmlList As System.Xml.XmlNodeList
            Dim _httpData As String

            ' The WebDAV password fields are cleared and overwritten below. Working on a copy
            ' keeps the caller's setting intact, as the Filtering method also does.
            Dim _TargetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
            Dim _xmlRoot As System.Xml.XmlElement
            Dim _xmlParent As System.Xml.XmlNode

            Try
                '本体から取り出したカウンターパスワード変更しない指定時
                If _TargetCopy.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                    _TargetCopy.Http.WebDavServerSetting.CounterPassword = Nothing
                    _TargetCopy.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If
                '旧データカウンターパスワードを初期パスワードと比較
                If _TargetCopy.Http.WebDavServerSetting.IsInitialPasswordCheck = True Then
                    _TargetCopy.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If
                ' Cleared only after both checks above have read the copy's settings.
                _TargetCopy.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

                _httpData = CXmlSerializeUtility.GetSerializedXml(_TargetCopy.Http, GetType(DataObjectV69.Device.AdminSetting.Network.CHttp), MessageNamespace)
                _xmlDocument.LoadXml(_httpData)

                '名前空間の追加
                _namespaceManager = New System.Xml.XmlNamespaceManager(_xmlDocument.NameTable)
                _namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    ' "//Port" matches Port elements at any depth. All of them are counted, and
                    ' the count goes under the first one's parent.
                    _xmlList = _xmlDocument.SelectNodes("//Port")
                    If _xmlList.Count > 0 Then
                        _xmlParent = _xmlList(0).ParentNode
                        _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                        _xmlRoot.InnerText = _xmlList.Count.ToString()
                        _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                    End If
                    ' If <Http> is not found, the inner catch keeps the full serialized string,
                    ' and the replacements below still run on it.
                    _httpData = _xmlDocument.SelectSingleNode("//Http").InnerXml
                Catch ex As System.Exception

                End Try
                'ext/xml 出力でデータ上書きするため空タグは修正する
                _httpData = _httpData.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' For example, "<CounterPassword />" becomes
                ' "<CounterPassword></CounterPassword>". Only the exact form with one space before
                ' "/>" is matched.
                _httpData = _httpData.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

                Return _httpData
            Catch ex2 As System.Exception
                Return Nothing
            Finally
                _xmlList = Nothing
                _xmlParent = Nothing
                _xmlDocument = Nothing
            End Try
        End Function

#End Region

#Region "Device.AdminSetting.CDeviceNetworkSetting Ldap"

        ''' <summary>
        ''' Device.AdminSetting.CDeviceNetworkSetting Ldap
        ''' </summary>
        ''' <param name="target">Device.AdminSetting.CDeviceNetworkSetting オブジェクト</param>
        ''' <param name="MessageNamespace">メッセージネームスペース</param>
        ''' <returns>Ldap情報(Xml)</returns>
        ''' <remarks>
        ''' ベンダーOnly の AuthenticationUserList は固定長のため
        ''' ArraySize　要素を書き換え、AuthentificationUser は常に一つだけ取得させる
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                                  , ByVal MessageNamespace As String) As String
            ' Serializes the Ldap part, adds an ArraySize count for the servers, and marks the
            ' authentication user list as holding one entry.
            Dim _xmlDocument As New System.Xml.XmlDocument()
            Dim _namespaceManager As System.Xml.XmlNamespaceManager
            Dim _xmlList As System.Xml.XmlNodeList
            Dim _ldapData As String
            Dim _xmlRoot As System.Xml.XmlElement
            Dim _xmlParent As System.Xml.XmlNode
            Try
                _ldapData = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(DataObjectV69.Device.AdminSetting.Network.CLdap), MessageNamespace)

                _xmlDocument.LoadXml(_ldapData)

                '名前空間の追加
                _namespaceManager = New System.Xml.XmlNamespaceManager(_xmlDocument.NameTable)
                _namespaceManager.AddNamespace("m", MessageNamespace)
                Try
                    ' Every Server element at any depth is counted, and the count goes before the
                    ' first child of the first server's parent.
                    _xmlList = _xmlDocument.SelectNodes("//Server")
                    If _xmlList.Count > 0 Then
                        _xmlParent = _xmlList(0).ParentNode
                        _xmlRoot = _xmlDocument.CreateElement("ArraySize")
                        _xmlRoot.InnerText = _xmlList.Count.ToString()
                        _xmlParent.InsertBefore(_xmlRoot, _xmlParent.FirstChild)
                    End If

                    'ベンダーOnlyの AuthenticationUserList
                    '取得する件数は常に1件
                    Dim nodeCount As Integer = 0
                    ' If <Ldap> is not found, _ldapData keeps the full serialized string, and the
                    ' replacement below still applies.
                    _ldapData = _xmlDocument.SelectSingleNode("//Ldap").InnerXml
                Catch ex As System.Exception

                End Try
                ' Every plain opening tag gets a fixed count, so
                ' "<AuthenticationUserList><AuthenticationUser>" becomes
                ' "<AuthenticationUserList><ArraySize>1</ArraySize><AuthenticationUser>". A
                ' self-closing or attributed tag does not match and is left as it is.
                _ldapData = _ldapData.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>" + "1" + "</ArraySize>")
                Return _ldapData
            Catch ex2 As System.Exception
                Return Nothing
            Finally
                _xmlList = Nothing
                _xmlParent = Nothing
                _xmlDocument = Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
