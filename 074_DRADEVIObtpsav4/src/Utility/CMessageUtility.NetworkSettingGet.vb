' Builds XML message fragments from the network-setting parts of a device-settings object, and
' copies box names into abbreviated-address entries. Each GetDeviceNetworkSetting_ function passes
' one sub-object and the caller's namespace to CXmlSerializeUtility.GetSerializedXml. Several then
' load the text into an XmlDocument, put an ArraySize element holding the count of a repeated
' element at the front of that element's parent, and return only the inner XML of the root
' element. Functions that blank or override values do it on the object returned by target.Copy,
' not on target. A failure while serializing or loading returns Nothing, while a failure in the
' ArraySize step leaves the plain serialized text as the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV55


Namespace Utility

    ''' <summary>メッセージ共通処理クラス</summary>
    Partial Public Class CMessageUtility

#Region "private定数"
#End Region


#Region "BOX名設定関数"
        ''' <summary>
        ''' ボックス名設定関数
        ''' </summary>
        ''' <param name="abbrlist">短縮宛先グループ情報</param>
        ''' <param name="boxlist">ボックスリスト</param>
        Public Overloads Shared Sub SetBoxNameToAbbr(ByVal abbrlist As DataObjectV55.Device.Address.CAbbrCollection, _
                                                     ByVal boxlist As DataObjectV55.Device.Box.CUserBoxList)
            ' Both lists are required; if either is Nothing the method returns without changing
            ' any entry.
            If abbrlist Is Nothing Then
                Return
            End If
            If boxlist Is Nothing Then
                Return
            End If
            'ボックスIDをキーに辞書を作成
            Dim boxnames As New Hashtable

            Dim boxinfo As DataObjectV55.Device.Box.CBoxInfo
            For Each boxinfo In boxlist
                ' Indexer assignment overwrites, so if two boxes share a BoxID the name of the
                ' later one in the list is the one kept.
                boxnames(boxinfo.BoxID) = boxinfo.Name
            Next
            Dim tmpAbbr As DataObjectV55.Device.Address.CAbbr
            For Each tmpAbbr In abbrlist
                ' Only entries whose send mode is a box are changed; every other entry keeps its
                ' current values.
                If tmpAbbr.IsSendModeTypeBox() = True Then
                    ' An entry whose BoxID has no matching box keeps whatever Name it already had.
                    If boxnames.ContainsKey(tmpAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID) = True Then
                        ' Convert.ToString turns a stored Nothing name into an empty string, so a
                        ' matched entry never ends up with a Nothing name.
                        tmpAbbr.SendConfiguration.AddressInfo.BoxMode.Name = _
                            Convert.ToString(boxnames(tmpAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID))
                    End If
                End If
            Next
        End Sub
#End Region

#Region "private関数"

        ''' <summary>
        ''' Returns "" for a missing node and otherwise node.Value; for an XmlElement, Value is
        ''' Nothing, so text comes back only from attribute or text nodes.
        ''' </summary>
        Private Shared Function isNullStr(ByVal node As Xml.XmlNode) As String
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function

        ''' <summary>
        ''' Removes the first element with the given tag from raw XML text by plain string search,
        ''' from the start tag through the end of the first matching end tag. For example, with
        ''' "&lt;a&gt;&lt;Mdn&gt;x&lt;/Mdn&gt;&lt;/a&gt;" and "Mdn", startidx is 3, "&lt;/Mdn&gt;"
        ''' is found at 9 so endidx is 15, and Remove(3, 12) leaves "&lt;a&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String

            Dim startidx As Integer = 0
            Dim endidx As Integer = 0
            Dim deleteEndTag As String = ""

            ' deleteTag may be given as a bare name such as "Mdn" or as a full start tag such as
            ' "<Mdn>"; it must not be empty, because Substring(0, 1) needs at least one character.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            ' The search is literal, so a start tag that carries attributes, such as "<Mdn
            ' a=""1"">", is not found.
            startidx = xmlString.IndexOf( _
                deleteTag)

            deleteEndTag = deleteTag
            ' Inserting "/" after "<" turns "<Mdn>" into the end tag "</Mdn>".
            deleteEndTag = deleteEndTag.Insert(1, "/")

            endidx = xmlString.IndexOf( _
                deleteEndTag) + deleteEndTag.Length


            ' Without a start tag, the self-closing form is tried instead, for example "<Mdn />".
            ' All of its occurrences are removed.
            If startidx = -1 Then

                Dim el As String = deleteTag
                el = el.Insert(el.Length - 1, " /")
                If xmlString.IndexOf(el) >= 0 Then
                    xmlString = xmlString.Replace(el, "")
                End If
                ' If neither the full element nor the self-closing form is present, the text comes
                ' back unchanged.
                Return xmlString
            End If

            xmlString = xmlString.Remove(startidx, endidx - startidx)

            Return xmlString

        End Function

        ''' <summary>
        ''' Finds an element the same way as delTag, but writes repString at the position where the
        ''' element started. For example, "&lt;a&gt;&lt;Q&gt;1&lt;/Q&gt;&lt;/a&gt;" with "Q" and
        ''' "&lt;Q&gt;2&lt;/Q&gt;" becomes "&lt;a&gt;&lt;Q&gt;2&lt;/Q&gt;&lt;/a&gt;".
        ''' </summary>
        Private Shared Function replaceTag(ByVal xmlString As String, _
                                    ByVal deleteTag As String, _
                                    ByVal repString As String) As String

            Dim startidx As Integer = 0
            Dim endidx As Integer = 0
            Dim deleteEndTag As String = ""

            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startidx = xmlString.IndexOf(deleteTag)

            deleteEndTag = deleteTag
            deleteEndTag = deleteEndTag.Insert(1, "/")

            endidx = xmlString.IndexOf( _
                deleteEndTag) + deleteEndTag.Length

            ' Unlike delTag, there is no fallback to the self-closing form; a missing start tag
            ' returns the text unchanged.
            If startidx = -1 Then
                Return xmlString
            End If

            xmlString = xmlString.Remove(startidx, endidx - startidx)
            ' The insert uses startidx, which is still valid after Remove because only text from
            ' that position onward was removed.
            xmlString = xmlString.Insert(startidx, repString)

            Return xmlString

        End Function

#End Region

#Region "IF・ネットワーク設定"

        ''' <summary>
        ''' Appletalk
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(AppleTalk設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                           ByVal MessageNamespace As String) As String

            ' Any exception, including one from reading target.AppleTalk when target is Nothing,
            ' is turned into a Nothing return, so callers must check for Nothing before using the
            ' text.
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.AppleTalk, _
                     GetType(Device.AdminSetting.Network.CAppleTalk), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Bonjour
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(Bonjour設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                         ByVal MessageNamespace As String) As String

            Try
                ' The serialized text is returned as GetSerializedXml produces it, with no
                ' ArraySize element added and the root element kept.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Bonjour, _
                     GetType(Device.AdminSetting.Network.CBonjour), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' フィルタリング
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(フィルタリング設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                           ByVal MessageNamespace As String) As String

            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.IPFiltering, _
                     GetType(Device.AdminSetting.Network.CIPFiltering), _
                     MessageNamespace)

                ' LoadXml throws on text that is not well-formed XML, and the outer Catch then
                ' returns Nothing.
                xmlDoc.LoadXml(xml)

                ' xmlNsMgr is not passed to the SelectNodes calls below, so their unprefixed paths
                ' select only elements that are in no namespace.
                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)

                ' This inner Try swallows any failure in the ArraySize step. Edits to xmlDoc are
                ' never written back to xml, so after a failure the caller receives the full
                ' serialized text from GetSerializedXml, root element included.
                Try
                    ' With two AddressRange elements under Admission/AddressRangeList, the result
                    ' starts that list with <ArraySize>2</ArraySize>. With none, no ArraySize
                    ' element is added. Because "//" matches anywhere, the count covers every
                    ' matching range in the document, but the element is placed only in the parent
                    ' of the first match.
                    NodeList = xmlDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' The same counting is applied separately to the rejection list, so each list
                    ' carries its own count.
                    NodeList = xmlDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' The IPv6 admission and rejection lists below are counted independently of
                    ' the IPv4 lists above.
                    NodeList = xmlDoc.SelectNodes("//IPv6Admission/AddressRangeList/AddressRange")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    NodeList = xmlDoc.SelectNodes("//IPv6Rejection/AddressRangeList/AddressRange")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' InnerXml drops the Filtering start and end tags and keeps only its children.
                    ' If there is no Filtering node, the resulting NullReferenceException goes to
                    ' the inner Catch and the full serialized text is returned.
                    xml = xmlDoc.SelectSingleNode("//Filtering").InnerXml

                Catch ex As Exception
                End Try
                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                ' The Finally runs on both the success and the failure path and only clears local
                ' references.
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try


        End Function

        ''' <summary>
        ''' FTPクライアント
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(FTPクライアント設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                           ByVal MessageNamespace As String) As String

            Try
                ' The FtpClient settings are serialized without any post-processing.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.FtpClient, _
                     GetType(Device.AdminSetting.Network.CFtpClient), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' スキャンtoFTP
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(スキャンtoFTP設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String) As String

            Try
                ' The Ftpd settings are returned exactly as serialized; no ArraySize is added for
                ' this block.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Ftpd, _
                     GetType(Device.AdminSetting.Network.CFtpd), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' IPP
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(IPP設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String) As String
            ' Same flow as the filtering function: serialize, load, add ArraySize counts, then
            ' strip the Ipp root element.
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Ipp, _
                     GetType(Device.AdminSetting.Network.CIpp), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)

                Try
                    ' PrinterUriList and OperationList each get their own ArraySize. For example,
                    ' three PrinterUri elements and one Operation give counts of 3 and 1.
                    NodeList = xmlDoc.SelectNodes("//PrinterUriList/PrinterUri")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    NodeList = xmlDoc.SelectNodes("//OperationList/Operation")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' If any step above throws, xml still holds the unmodified serialized text,
                    ' with the Ipp root and without counts.
                    xml = xmlDoc.SelectSingleNode("//Ipp").InnerXml

                Catch ex As Exception
                End Try

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' HTTP
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(HTTP設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Http(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String) As String
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim tartget2 As Device.AdminSetting.CDeviceNetworkSetting
            ' The password changes below are applied to the object returned by Copy, and only that
            ' object is serialized.
            tartget2 = target.Copy()
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement
            Try
                ' When the counter password is not being written, both the new and the current
                ' password are set to Nothing.
                If tartget2.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                    tartget2.Http.WebDavServerSetting.CounterPassword = Nothing
                    tartget2.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If
                ' パスワードチェックで空の場合
                If tartget2.Http.WebDavServerSetting.IsInitialPasswordCheck = True Then
                    tartget2.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If
                ' InitialPasswordCheck is cleared only after IsInitialPasswordCheck has been read
                ' above, so these two steps must stay in this order.
                tartget2.Http.WebDavServerSetting.InitialPasswordCheck = Nothing
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    tartget2.Http, _
                     GetType(Device.AdminSetting.Network.CHttp), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)


                Try
                    ' "//Port" counts every Port element anywhere under Http, and the count goes
                    ' only into the parent of the first one found.
                    NodeList = xmlDoc.SelectNodes("//Port")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//Http").InnerXml

                Catch ex As Exception
                End Try

                ' These replacements run whether or not the inner Try succeeded. XmlDocument
                ' writes an empty element as "<CounterPassword />" with a space, and the exact
                ' text is expanded to an explicit empty start and end pair. Any other spelling of
                ' the tag is left untouched.
                xml = xml.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                xml = xml.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' LDAP
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(LDAP設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String) As String
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Ldap, _
                     GetType(Device.AdminSetting.Network.CLdap), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)


                Try
                    ' "//Server" matches Server elements at any depth, so servers in separate
                    ' lists would be counted together under the parent of the first one.
                    NodeList = xmlDoc.SelectNodes("//Server")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    Dim i As Integer = 0

                    xml = xmlDoc.SelectSingleNode("//Ldap").InnerXml


                Catch ex As Exception
                End Try

                ' This plain text replacement adds <ArraySize>1</ArraySize> after every
                ' "<AuthenticationUserList>" start tag, whatever the number of users in the list.
                ' A self-closing "<AuthenticationUserList />" is not matched and gets no count.
                xml = xml.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' LPR
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(LPR設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement

            Try
                ' LPR queues are counted after the settings are serialized and loaded, in the same
                ' way as the other list blocks.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Lpr, _
                     GetType(Device.AdminSetting.Network.CLpr), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)

                Try
                    ' With two Queue elements the result gains <ArraySize>2</ArraySize> ahead of
                    ' them, inside their shared parent.
                    NodeList = xmlDoc.SelectNodes("//Queue")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' Only the children of the Lpr root are returned; on failure the caller
                    ' receives the full serialized text.
                    xml = xmlDoc.SelectSingleNode("//Lpr").InnerXml

                Catch ex As Exception
                End Try

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' MailReceive
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(MailReceive設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String) As String
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager

            Try

                ' BoxDesignationNumber is cleared only on the object returned by Copy, when the
                ' compulsion box is disabled, so a disabled setting carries no box number into the
                ' message.
                Dim tmpTargetCopy As Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = False Then
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    tmpTargetCopy.MailReceive, _
                     GetType(Device.AdminSetting.Network.CMailReceive), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)

                Try
                    ' These variables are declared inside the inner Try, and this function has no
                    ' Finally block, unlike its neighbours.
                    Dim NodeList As Xml.XmlNodeList
                    Dim xmlParent As Xml.XmlNode
                    Dim xmlNode As Xml.XmlElement

                    ' All PermissionAddress elements are counted together, and the ArraySize goes
                    ' into the parent of the first one.
                    NodeList = xmlDoc.SelectNodes("//PermissionAddress")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' The MailReceive root is stripped so that only its children are returned.
                    xml = xmlDoc.SelectSingleNode("//MailReceive").InnerXml

                Catch ex As Exception
                End Try

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' MailReceiveSmtp
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(MailReceiveSmtp設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                      ByVal MessageNamespace As String) As String
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.MailReceiveSmtp, _
                     GetType(Device.AdminSetting.Network.CMailReceiveSmtp), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)

                Try
                    ' Every SmtpAuthSetting element is counted, and the ArraySize is placed in
                    ' front of them inside their parent.
                    NodeList = xmlDoc.SelectNodes("//SmtpAuthSetting")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' Admission and rejection domains are counted separately, so each DomainInfo
                    ' list gets its own ArraySize.
                    NodeList = xmlDoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    NodeList = xmlDoc.SelectNodes("//RejectionDomain/DomainInfo")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' On any failure above, the caller receives the full serialized text with the
                    ' MailReceiveSmtp root and without counts.
                    xml = xmlDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception
                End Try

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' MailSend
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(MailSend設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                          ByVal MessageNamespace As String) As String
            ' The copy and the edits below sit outside the Try, so an exception there, for example
            ' from a Nothing target, reaches the caller instead of producing a Nothing return.
            Dim tmpTarget As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting
            tmpTarget = target.Copy
            ' A disabled binary division or server limit has its size set to Nothing on the copy,
            ' so a size is sent only when the feature is enabled.
            If tmpTarget.MailSend.BinaryDivision.IsEnable = False Then
                tmpTarget.MailSend.BinaryDivision.DivisionSize = Nothing
            End If
            If tmpTarget.MailSend.ServerLimit.IsEnable = False Then
                tmpTarget.MailSend.ServerLimit.LimitSize = Nothing
            End If
            ' MailSend/Mdnは非対応なのでコマンドリクエストしない
            tmpTarget.MailSend.Mdn = Nothing

            Try
                ' The MailSend text is returned as serialized, with no ArraySize added and the
                ' root element kept.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    tmpTarget.MailSend, _
                     GetType(Device.AdminSetting.Network.CMailSend), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                tmpTarget = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Netware
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(Netware設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                         ByVal MessageNamespace As String) As String
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNsMgr As Xml.XmlNamespaceManager
            Dim NodeList As Xml.XmlNodeList
            Dim xmlParent As Xml.XmlNode
            Dim xmlNode As Xml.XmlElement

            Try
                ' NetWare settings go through the same serialize, load and count steps as the
                ' other list blocks.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.NetWare, _
                     GetType(Device.AdminSetting.Network.CNetWare), _
                     MessageNamespace)

                xmlDoc.LoadXml(xml)

                xmlNsMgr = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNsMgr.AddNamespace("m", MessageNamespace)


                Try
                    ' PServer, Queue and NPrinter are each counted with "//", so every occurrence
                    ' anywhere under NetWare counts toward that name's single ArraySize.
                    NodeList = xmlDoc.SelectNodes("//PServer")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    NodeList = xmlDoc.SelectNodes("//Queue")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    NodeList = xmlDoc.SelectNodes("//NPrinter")
                    If NodeList.Count > 0 Then
                        xmlParent = NodeList(0).ParentNode
                        xmlNode = xmlDoc.CreateElement("ArraySize")
                        xmlNode.InnerText = NodeList.Count.ToString()
                        xmlParent.InsertBefore(xmlNode, xmlParent.FirstChild)
                    End If

                    ' Only the children of the NetWare root are returned when all steps succeed.
                    xml = xmlDoc.SelectSingleNode("//NetWare").InnerXml

                Catch ex As Exception
                End Try

                Return xml

            Catch ex As Exception
                Return Nothing
            Finally
                NodeList = Nothing
                xmlParent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' NetworkFax
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(NetworkFax設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                         ByVal MessageNamespace As String) As String

            Try
                ' The NetworkFax settings are serialized directly from target, with no copy made
                ' and no values changed.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.NetworkFax, _
                     GetType(Device.AdminSetting.Network.CNetworkFax), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Ntp
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(Ntp設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            Try
                ' The Ntp block is returned as serialized; a failure returns Nothing.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.Ntp, _
                     GetType(Device.AdminSetting.Network.CNtp), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' OpenApi
        ''' </summary>
        ''' <param name="target">機器設定・その他情報(OpenApi設定)</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>XML文字列</returns>
        Public Overloads Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                     ByVal MessageNamespace As String) As String

            Try
                ' The OpenApiSetting property is serialized as the COpenAPISetting type; its text
                ' is returned unchanged, or Nothing on failure.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml( _
                    target.OpenApiSetting, _
                     GetType(Device.AdminSetting.Network.COpenAPISetting), _
                     MessageNamespace)

                Return xml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
