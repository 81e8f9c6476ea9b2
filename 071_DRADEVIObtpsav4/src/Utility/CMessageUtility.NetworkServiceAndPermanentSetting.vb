' Builds XML message fragments from device network settings and permanent settings, plus helpers
' for escaping text, disabling header/footer stamps and converting decimal strings. Most builders
' serialize a data object through CXmlSerializeUtility. The ones that handle repeated elements
' then load the text into an XmlDocument and insert an ArraySize child holding the element count.
' Finally they return the inner XML of the root element, so the caller gets a fragment with no
' wrapper. The TCP/IP builder first compares a copy of the settings with a previous snapshot and
' drops unchanged sections. Each builder returns Nothing when an exception reaches its outer Try.
' The operation-level message is assembled by hand with a StringBuilder instead of the serializer.
Imports DRADEVIO.BT.PSA.V4.DataObjectV422.Device.Address.Parameter
Imports DRADEVIO.BT.PSA.V4.DataObjectV422.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.BT.PSA.V4.DataObjectV422.Device

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Network General - Tcp/Ip General取得
        ''' </summary>
        ''' <param name="target">機器設定(Network)DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2010.09.07 新規作成
        ''' 2011.03.30 PCSL30v2対応　Dns.DNSServerListの余分な要素を削除する
        ''' 2011.11.28 PCSL31対応　DNSの情報を設定する
        ''' </history>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) As String

            ' The serialized TcpipGeneral text is loaded here so ArraySize elements can be
            ' inserted as real nodes before the document is turned back into a string.
            Dim xmlDoc As New System.Xml.XmlDocument  'XMLデータのドキュメント
            Dim xmlNamespaceMgr As System.Xml.XmlNamespaceManager 'XMLの名前空間

            Dim targetCopy As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting
            ' All pruning and trimming below changes this copy, so the caller's target keeps its
            ' sections and DNS entries; targetOld is only read.
            targetCopy = target.Copy



            Dim xmlDocWork As New System.Xml.XmlDocument  '検索対象を移し変えるXMLドキュメント
            Dim nodeList As System.Xml.XmlNodeList
            Dim xmlElm As System.Xml.XmlElement
            Dim xmlNode As System.Xml.XmlNode

            Dim tcpGensxml As String

            ' Any exception in this outer Try returns Nothing. That includes a targetOld or
            ' TcpipGeneral that is Nothing, a Nothing member whose Equals is called, or text that
            ' LoadXml cannot parse.
            Try
                '********************************************************************2011.11.28 PCSL31対応　DNSの情報を設定する BEGIN
                If targetCopy.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    ' Each section that Equals reports as the same as in targetOld is set to
                    ' Nothing in the copy, so the copy keeps only sections that differ. Dns is
                    ' compared before the server list is trimmed, so the comparison sees the
                    ' untrimmed list.
                    targetCopy.TcpipGeneral.Ipsec = Nothing
                End If

                If targetCopy.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    targetCopy.TcpipGeneral.Ipv6Address = Nothing
                End If

                If targetCopy.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    targetCopy.TcpipGeneral.Dns = Nothing
                End If

                If targetCopy.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    targetCopy.TcpipGeneral.Address = Nothing
                End If
                '********************************************************************2011.11.28 PCSL31対応　DNSの情報を設定する END

                '********************************************************************2011.03.30 PCSL30v2対応　Dns.DNSServerListの余分な要素を削除する BEGIN
                If Not (targetCopy.TcpipGeneral.Dns Is Nothing) Then
                    ' index1 walks from the last index down to 0 while i only counts iterations.
                    ' The To bound is evaluated once, so the loop still visits every original
                    ' index after removals. Because removal goes from the back, a RemoveAt never
                    ' shifts an entry that has not been checked yet. Example: priorities "1","",""
                    ' with Count 3 checks index 2 (removed), then index 1 (removed), then index 0
                    ' (kept), which leaves one entry.
                    Dim index1 As Integer = targetCopy.TcpipGeneral.Dns.DNSServerList.Count - 1
                    For i As Integer = 0 To targetCopy.TcpipGeneral.Dns.DNSServerList.Count - 1
                        ' Only an entry whose Priority equals the empty string is removed. A
                        ' Priority of Nothing makes the Equals call throw, and the method then
                        ' returns Nothing.
                        If targetCopy.TcpipGeneral.Dns.DNSServerList(index1).Priority.Equals("") Then
                            targetCopy.TcpipGeneral.Dns.DNSServerList.RemoveAt(index1)
                        End If
                        index1 -= 1
                    Next
                    '********************************************************************2011.11.28 PCSL31対応　DNSの情報を設定する BEGIN
                    If targetCopy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        ' These four member checks run only when Dns itself differed from
                        ' targetOld. Inside that changed Dns, each member that Equals reports
                        ' unchanged is set to Nothing in the same way as the whole sections above.
                        targetCopy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If

                    If targetCopy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        targetCopy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If

                    If targetCopy.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        targetCopy.TcpipGeneral.Dns.Llmnr = Nothing
                    End If

                    If targetCopy.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        targetCopy.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If
                    '********************************************************************2011.11.28 PCSL31対応　DNSの情報を設定する END
                End If
                '********************************************************************2011.03.30 PCSL30v2対応　Dns.DNSServerListの余分な要素を削除する END

                'Tcp/Ip General取得　XML作成
                tcpGensxml = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral, GetType(DataObjectV422.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)

                'プロパティの設定値検証用(**START PCSL35対応 2012/06/04 Arrayサイズ追加)
                xmlDoc.LoadXml(tcpGensxml)
                ' The prefix "m" is registered for MessageNamespace on this document's name table.
                xmlNamespaceMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNamespaceMgr.AddNamespace("m", MessageNamespace)

                ' A failure inside this inner Try is swallowed. tcpGensxml then keeps its last
                ' assigned value, which is the full serialized document if the failure came before
                ' the InnerXml step, or a partly rewritten fragment if it came later.
                Try
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//AutoConfig")

                    ' The count covers every AutoConfig element anywhere in the document, and the
                    ' ArraySize is inserted as the first child of the first match's parent.
                    ' Example: three AutoConfig siblings get <ArraySize>3</ArraySize> placed
                    ' before them. With no match, nothing is inserted.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If

                    '----Dns
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//DnsSearchDomain")

                    ' When Dns was pruned to Nothing above, its search domains can only appear if
                    ' the serializer still writes them; with zero matches no ArraySize is added
                    ' for them.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If
                    '----Dns End


                    '----IkeInfo
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//IkeInfo")

                    ' IkeInfo, IpsecSaInfo and PfsInfo below follow the same count-and-insert
                    ' pattern. Each block re-queries the document, so ArraySize nodes added by
                    ' earlier blocks are present but do not match these names.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If
                    '----IkeInfo End

                    '----IpsecSaInfo
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//IpsecSaInfo")

                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If
                    '----IpsecSaInfo End

                    '----PfsInfo
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//PfsInfo")

                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If
                    '----PfsInfo End

                    tcpGensxml = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml

                    '----Dns ServerList
                    'タグを変換してから出力
                    tcpGensxml = tcpGensxml.Replace("ServerList", "Server")
                    ' The rename on the line above runs on the inner XML before the wrapper is
                    ' added, so the ServerList tag inserted here keeps its name. Doing the rename
                    ' later would turn it into Server. The rename is a plain substring replace, so
                    ' DNSServerList becomes DNSServer, and so does any element name or text value
                    ' containing ServerList. The ArraySize written here is the
                    ' number of DNS entries left after trimming.
                    tcpGensxml = tcpGensxml.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(targetCopy.TcpipGeneral.Dns Is Nothing, 0, targetCopy.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                    ' Replace changes every "</Dns>" in the fragment. The closing tag pairs with
                    ' the ServerList opening inserted after "</DnsSearchDomainList>", so whatever
                    ' follows that list inside Dns ends up inside ServerList after its ArraySize.
                    tcpGensxml = tcpGensxml.Replace("</Dns>", "</ServerList></Dns>")
                    '----Dns ServerList End

                Catch ex As Exception

                End Try

                ' On success this is the inner XML of TcpipGeneral: its child elements with the
                ' wrapper element and any XML declaration left out.
                Return tcpGensxml

            Catch ex As Exception
                Return Nothing
            Finally
                ' Clearing these locals does not affect the return value, which has already been
                ' evaluated when Finally runs.
                nodeList = Nothing
                xmlNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Network General - Tcp Socket取得
        ''' </summary>
        ''' <param name="target">機器設定(Network)DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2010.09.07 新規作成
        ''' </history>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                ' TcpSocket is serialized whole, with no pruning and no ArraySize insertion. A
                ' Nothing target or a serializer exception returns Nothing.
                Dim tcpdsxml As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DataObjectV422.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)

                Return tcpdsxml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Network General - Web Service取得
        ''' </summary>
        ''' <param name="target">機器設定(Network)DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2010.09.07 新規作成
        ''' </history>
        Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' CN is cleared on a copy, not on the caller's own object.
            Try
                'Web Service取得
                '2010.10.15 余分な要素を削除する BEGIN
                target = target.Copy()
                ' Clearing CN on the copy keeps it out of the WebService text, while the caller's
                ' object keeps its value. A Nothing anywhere along this property chain throws, and
                ' the method then returns Nothing.
                target.WebService.WebService.VerificationStrength.CN = Nothing
                ' The text from the second serialization below is appended directly to this one,
                ' so the result is two serialized fragments joined with no common parent element.
                Dim wbsrxml As String = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(DataObjectV422.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
                '2010.10.15 余分な要素を削除する END

                'Web Dav取得
                wbsrxml &= CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV422.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)

                ' If either serialization throws, nothing partial is returned; the catch returns
                ' Nothing.
                Return wbsrxml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Network General - Windows Network取得
        ''' </summary>
        ''' <param name="target">機器設定(Network)DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2010.09.07 新規作成
        ''' </history>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' WindowsNetwork follows the same serialize, insert ArraySize, take inner XML sequence
            ' as the TCP/IP builder, without any pruning against an earlier snapshot.
            Dim xmlDoc As New System.Xml.XmlDocument  'XMLデータのドキュメント
            Dim xmlNamespaceMgr As System.Xml.XmlNamespaceManager 'XMLの名前空間

            Dim nodeList As System.Xml.XmlNodeList
            Dim xmlElm As System.Xml.XmlElement
            Dim xmlNode As System.Xml.XmlNode

            Dim wdnxml As String

            Try
                'Windows NWをXML化
                wdnxml = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV422.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)

                'プロパティの設定値検証用
                xmlDoc.LoadXml(wdnxml)
                xmlNamespaceMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNamespaceMgr.AddNamespace("m", MessageNamespace)

                Try
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//SmbPrinter")

                    ' Every SmbPrinter element is counted, and the ArraySize goes in front of the
                    ' first child of the first printer's parent. Example: two printers give
                    ' <ArraySize>2</ArraySize>.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If

                    '----2010/05/31 機器設定Network:WINSサーバーリスト _BEGIN
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//Server")

                    ' The XPath name test is exact, so only elements named Server are counted, not
                    ' WinsServerList or other names containing Server. The count is added under
                    ' the parent of the first Server found.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If
                    '----2010/05/31 _END

                    wdnxml = xmlDoc.SelectSingleNode("//WindowsNetwork").InnerXml
                    ' This is a plain substring replace on the fragment, so every element name or
                    ' text value containing WinsServerList is changed too. It runs after the
                    ' ArraySize insertion, which therefore used the original names.
                    wdnxml = wdnxml.Replace("WinsServerList", "ServerList")

                Catch ex As Exception

                End Try

                ' When the inner Try failed before the InnerXml step, this returns the full
                ' serialized WindowsNetwork XML instead of the inner fragment.
                Return wdnxml

            Catch ex As Exception
                Return Nothing
            Finally
                nodeList = Nothing
                xmlNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Network General - Web Dav取得
        ''' </summary>
        ''' <param name="target">Admin Setting DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2011.03.30 新規作成
        ''' </history>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                ' WebDav is serialized on its own here, with no post-processing. Any exception
                ' returns Nothing.
                Dim webdavxml As String = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV422.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)

                Return webdavxml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ReferLicence取得
        ''' </summary>
        ''' <param name="target">Admin Setting DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2011.03.30 新規作成
        ''' </history>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New System.Xml.XmlDocument  'XMLデータのドキュメント
            Dim xmlNamespaceMgr As System.Xml.XmlNamespaceManager 'XMLの名前空間

            Dim nodeList As System.Xml.XmlNodeList
            Dim xmlElm As System.Xml.XmlElement
            Dim xmlNode As System.Xml.XmlNode

            Dim wsxml As String

            Try
                'Permanet FileをXML化
                wsxml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)

                'プロパティの設定値検証用
                xmlDoc.LoadXml(wsxml)
                xmlNamespaceMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNamespaceMgr.AddNamespace("m", MessageNamespace)

                Try
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//ReferLicenceGroup")

                    ' All ReferLicenceGroup elements in the document are counted, and the total is
                    ' placed as the first child of the first group's parent.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If

                    ' Only the children of the ReferLicence element are returned. If that element
                    ' is missing, the resulting exception is swallowed by the inner Try and wsxml
                    ' keeps the serialized text.
                    wsxml = xmlDoc.SelectSingleNode("//ReferLicence").InnerXml

                Catch ex As Exception

                End Try

                Return wsxml

            Catch ex As Exception
                Return Nothing
            Finally
                nodeList = Nothing
                xmlNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' TSI取得
        ''' </summary>
        ''' <param name="target">Admin Setting DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2011.03.30 新規作成
        ''' </history>
        Public Shared Function GetTsi(ByVal target As DataObjectV422.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String

            Dim xmlDoc As New System.Xml.XmlDocument  'XMLデータのドキュメント
            Dim xmlNamespaceMgr As System.Xml.XmlNamespaceManager 'XMLの名前空間

            Dim nodeList As System.Xml.XmlNodeList
            Dim xmlElm As System.Xml.XmlElement
            Dim xmlNode As System.Xml.XmlNode

            Dim tsixml As String

            Try
                'Permanet FileをXML化
                tsixml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV422.Device.AdminSetting.Permanent.CTsi), MessageNamespace)

                'プロパティの設定値検証用
                xmlDoc.LoadXml(tsixml)
                xmlNamespaceMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
                xmlNamespaceMgr.AddNamespace("m", MessageNamespace)

                Try
                    'Get対象のノードのvalue取得
                    nodeList = xmlDoc.SelectNodes("//Tsi")

                    ' The exact name test matches Tsi elements only, not the TsiConfiguration
                    ' root, so the count is the number of Tsi entries. Example: four entries give
                    ' <ArraySize>4</ArraySize>.
                    If nodeList.Count > 0 Then
                        xmlNode = nodeList(0).ParentNode
                        xmlElm = xmlDoc.CreateElement("ArraySize")
                        xmlElm.InnerText = nodeList.Count.ToString()
                        xmlNode.InsertBefore(xmlElm, xmlNode.FirstChild)
                    End If

                    ' Returns the children of TsiConfiguration with its own tags left out.
                    tsixml = xmlDoc.SelectSingleNode("//TsiConfiguration").InnerXml

                Catch ex As Exception

                End Try

                Return tsixml

            Catch ex As Exception
                Return Nothing
            Finally
                nodeList = Nothing
                xmlNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Power取得
        ''' </summary>
        ''' <param name="target">Admin Setting DOクラス</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>通信用XML文字列</returns>
        ''' <history>
        ''' 2011.03.30 新規作成
        ''' </history>
        Public Shared Function GetPowerSetting(ByVal target As DataObjectV422.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            Try
                ' The power settings are serialized as a whole document string with no ArraySize
                ' and no inner-XML extraction, unlike the permanent-setting builders above.
                Dim psxml As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV422.Device.AdminSetting.Permanent.CPower), MessageNamespace)

                Return psxml

            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        '*****************************************************************************************
        ''' <summary>
        ''' Admin Setting の APLログ出力用文字列への変換
        ''' </summary>
        ''' <param name="str">Admin Setting文字列</param>
        ''' <returns>APLログ用文字列</returns>
        ''' <history>
        ''' 2011.03.30 新規作成
        ''' 2012/02/09  プロファイル改善(比較対象外項目の除外)
        ''' </history>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            '2012/02/09  プロファイル改善(比較対象外項目の除外) BEGIN
            str = System.Text.RegularExpressions.Regex.Replace(str, "&", "&amp;")          '&記号はサーバ処理上重要なので置換
            ' This runs after the ampersand replacement, so the entities added here keep a single
            ' "&". Reversing the order would turn &quot; into &amp;quot;.
            str = System.Text.RegularExpressions.Regex.Replace(str, """", "&quot;")        'ダブルコーテーションを置換
            ' None of these patterns contains a regex metacharacter, so each Regex.Replace acts as
            ' a global literal substring replacement. Example: a<b becomes a&lt;b.
            str = System.Text.RegularExpressions.Regex.Replace(str, "<", "&lt;")           '"<"を置換
            str = System.Text.RegularExpressions.Regex.Replace(str, ">", "&gt;")           '">"を置換
            ' CRLF is converted last so the <br> it inserts is not escaped into &lt;br&gt;. A lone
            ' CR or LF is left unchanged. Example: "a<b" followed by CRLF and "c" becomes
            ' "a&lt;b<br>c". A Nothing str makes Regex.Replace throw.
            str = System.Text.RegularExpressions.Regex.Replace(str, vbCrLf, "<br>")       'CRLFを置換
            '2012/02/09  プロファイル改善(比較対象外項目の除外) END
            Return str
        End Function

        ''' <summary>
        ''' ヘッダーフッターチェック
        ''' </summary>
        ''' <history>
        ''' 2013.05.22 新規作成
        ''' </history>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CHeaderFooterInf, ByRef Terget As DataObjectV422.Device.Address.CProgramKeyCollection) As Boolean
            Try
                ' With no program keys there is nothing to check, and the method reports success
                ' without touching source.
                If Terget Is Nothing Then
                    Return True
                End If
                ' Each program key is changed in place through Terget, so the caller sees the
                ' cleared stamps on its own collection.
                For Each pgKey As DataObjectV422.Device.Address.CProgramKey In Terget
                    If pgKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        For Each pgHead As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' A key is disabled only when its HeaderFooterID matches a stamp in
                            ' source whose Enable is exactly "Off", compared with case
                            ' sensitivity. Example: a key with ID "2" and a source stamp with ID
                            ' "2" and Enable "Off" ends with IsEnable False and an empty ID. With
                            ' Enable "off" the key is left as it is.
                            If pgKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(pgHead.HeaderFooterID) AndAlso pgHead.Enable.Equals("Off") Then
                                pgKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                pgKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                ' The search stops at the first matching disabled stamp. The ID
                                ' has just been cleared, so further comparisons for this key would
                                ' not match anyway.
                                Exit For
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' Keys processed before the exception keep their changes. An exception can come
                ' from a Nothing source, list or PrintConfiguration chain.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Rewrites decimal strings in one program key from invariant en-US form into the current
        ''' culture's form, in place on the objects that source refers to. Scan sizes, zoom, erase
        ''' margins, bind and three stamp positions are converted. It returns False on the first
        ''' exception, and fields converted before that point stay converted.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV422.Device.Address.CProgramKey) As Boolean
            Try
                Dim scanConf As DataObjectV422.Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration

                'OriginalSize
                Dim originalSize As DataObjectV422.Device.Address.Parameter.COriginalSize = scanConf.OriginalSize
                Dim origSizeX As Double
                ' Empty or Nothing values are skipped and left unchanged. Example: "12.5" parses
                ' as 12.5 with en-US and is written back as "12,5" when the current culture uses a
                ' comma decimal separator, or "12.5" when it uses a point.
                If Not String.IsNullOrEmpty(originalSize.Dimension.X) Then
                    origSizeX = System.Convert.ToDouble(originalSize.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalSize.Dimension.X = System.Convert.ToString(origSizeX, System.Globalization.CultureInfo.CurrentCulture)
                End If

                Dim origSizeY As Double
                If Not String.IsNullOrEmpty(originalSize.Dimension.Y) Then
                    origSizeY = System.Convert.ToDouble(originalSize.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalSize.Dimension.Y = System.Convert.ToString(origSizeY, System.Globalization.CultureInfo.CurrentCulture)
                End If
                ' Setting the local to Nothing drops only the local reference; the converted
                ' strings remain in the OriginalSize object that scanConf still holds.
                originalSize = Nothing

                'Zoom
                Dim xyZoom As DataObjectV422.Device.Address.Parameter.CXYZoom = scanConf.Zoom.XYZoom

                ' A non-numeric string throws FormatException here. The catch then returns False,
                ' and the Y value and all later fields are left unconverted.
                Dim zoomX As Double
                If Not String.IsNullOrEmpty(xyZoom.X) Then
                    zoomX = System.Convert.ToDouble(xyZoom.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    xyZoom.X = System.Convert.ToString(zoomX, System.Globalization.CultureInfo.CurrentCulture)
                End If

                Dim zoomY As Double
                If Not String.IsNullOrEmpty(xyZoom.Y) Then
                    zoomY = System.Convert.ToDouble(xyZoom.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    xyZoom.Y = System.Convert.ToString(zoomY, System.Globalization.CultureInfo.CurrentCulture)
                End If
                xyZoom = Nothing

                'OriginalErase
                Dim orgErase As DataObjectV422.Device.Address.Parameter.COriginalErase = scanConf.OriginalErase
                Dim eraseCter As Double
                ' Center and the four edge margins of the erase settings are converted one by one
                ' in the same way, so an unparsable value stops the fields after it.
                If Not String.IsNullOrEmpty(orgErase.Center) Then
                    eraseCter = System.Convert.ToDouble(orgErase.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    orgErase.Center = System.Convert.ToString(eraseCter, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim eraseTop As Double
                If Not String.IsNullOrEmpty(orgErase.Top) Then
                    eraseTop = System.Convert.ToDouble(orgErase.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    orgErase.Top = System.Convert.ToString(eraseTop, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim eraseBottom As Double
                If Not String.IsNullOrEmpty(orgErase.Bottom) Then
                    eraseBottom = System.Convert.ToDouble(orgErase.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    orgErase.Bottom = System.Convert.ToString(eraseBottom, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim eraseLeft As Double
                If Not String.IsNullOrEmpty(orgErase.Left) Then
                    eraseLeft = System.Convert.ToDouble(orgErase.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    orgErase.Left = System.Convert.ToString(eraseLeft, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim eraseRight As Double
                If Not String.IsNullOrEmpty(orgErase.Right) Then
                    eraseRight = System.Convert.ToDouble(orgErase.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    orgErase.Right = System.Convert.ToString(eraseRight, System.Globalization.CultureInfo.CurrentCulture)
                End If
                orgErase = Nothing

                'Bind
                Dim bind As DataObjectV422.Device.Address.Parameter.CBind = scanConf.Bind
                Dim bindVal As Double
                ' A Nothing Bind object makes this property access throw, which is caught and
                ' returns False with the scan fields above already converted.
                If Not String.IsNullOrEmpty(bind.Value) Then
                    bindVal = System.Convert.ToDouble(bind.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    bind.Value = System.Convert.ToString(bindVal, System.Globalization.CultureInfo.CurrentCulture)
                End If
                bind = Nothing

                scanConf = Nothing

                'PrintConfiguration
                Dim prtinfo As DataObjectV422.Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo

                ' The horizontal and vertical offsets of the date, page and general stamps are
                ' converted the same way, reached through PrintConfiguration.TextPrintInfo.
                Dim dtstm As DataObjectV422.Device.Address.Parameter.CPositionAdjust = prtinfo.DateStamp.PositionAdjust
                Dim dtstmVal As Double
                If Not String.IsNullOrEmpty(dtstm.Horizontal.Value) Then
                    dtstmVal = System.Convert.ToDouble(dtstm.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    dtstm.Horizontal.Value = System.Convert.ToString(dtstmVal, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim dtstm2Val As Double
                If Not String.IsNullOrEmpty(dtstm.Vertical.Value) Then
                    dtstm2Val = System.Convert.ToDouble(dtstm.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    dtstm.Vertical.Value = System.Convert.ToString(dtstm2Val, System.Globalization.CultureInfo.CurrentCulture)
                End If
                dtstm = Nothing

                Dim pgstm As DataObjectV422.Device.Address.Parameter.CPositionAdjust = prtinfo.PageStamp.PositionAdjust
                Dim pgstmVal As Double
                If Not String.IsNullOrEmpty(pgstm.Horizontal.Value) Then
                    pgstmVal = System.Convert.ToDouble(pgstm.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    pgstm.Horizontal.Value = System.Convert.ToString(pgstmVal, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim pgstmVal2 As Double
                If Not String.IsNullOrEmpty(pgstm.Vertical.Value) Then
                    pgstmVal2 = System.Convert.ToDouble(pgstm.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    pgstm.Vertical.Value = System.Convert.ToString(pgstmVal2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                pgstm = Nothing

                Dim stamp As DataObjectV422.Device.Address.Parameter.CPositionAdjust = prtinfo.Stamp.PositionAdjust
                Dim stampVal As Double
                If Not String.IsNullOrEmpty(stamp.Horizontal.Value) Then
                    stampVal = System.Convert.ToDouble(stamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    stamp.Horizontal.Value = System.Convert.ToString(stampVal, System.Globalization.CultureInfo.CurrentCulture)
                End If
                Dim stampVal2 As Double
                If Not String.IsNullOrEmpty(stamp.Vertical.Value) Then
                    stampVal2 = System.Convert.ToDouble(stamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    stamp.Vertical.Value = System.Convert.ToString(stampVal2, System.Globalization.CultureInfo.CurrentCulture)
                End If
                stamp = Nothing

                prtinfo = Nothing

            Catch ex As Exception
                ' The caller cannot tell from False which field failed or how many were already
                ' rewritten.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Operation Levelの設定変更時のメッセージを返します
        ''' </summary>
        ''' <param name="OperationLevelPermanentSetting">設定ファイルのOperationLevel項目</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="IsSecurityHigh">セキュリティが高いか</param>
        ''' <returns>メッセージ</returns>
        ''' <remarks>PPD設定時に使用されます</remarks>
        ''' <history>
        ''' 2013.11.18 新規作成
        ''' </history>
        Public Shared Function GetPermanentSettingOperationLevelMessage( _
            ByVal OperationLevelPermanentSetting As DataObjectV422.Device.AdminSetting.Permanent.COperationLevel, _
            ByVal MessageNamespace As String, _
            ByVal IsSecurityHigh As Boolean _
                                                      ) As String

            ' The message is written by hand, so element order and names are fixed here rather
            ' than by the data object's serialization. Nothing in this method catches exceptions.
            Dim output As New Text.StringBuilder
            With OperationLevelPermanentSetting
                output.Append("<OperationLevel>")
                output.Append("<ProtectCopyProgramList>")
                ' The ArraySize is always written, even for an empty list. Example: no protected
                ' programs gives
                ' <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>.
                output.Append(String.Format("<ArraySize>{0}</ArraySize>", .ProtectCopyProgramList.Count.ToString()))
                If .ProtectCopyProgramList.Count > 0 Then

                    For i As Integer = 0 To .ProtectCopyProgramList.Count - 1
                        With .ProtectCopyProgramList
                            output.Append("<ProtectCopyProgram>")
                            output.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                            output.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                            output.Append("</ProtectCopyProgram>")
                        End With
                    Next
                End If
                output.Append("</ProtectCopyProgramList>")

                ' The lock values are lower-cased, so "On" becomes "on". A Nothing value makes
                ' ToLower throw a NullReferenceException that reaches the caller.
                output.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", .MagnificationLock.ToLower()))
                output.Append(String.Format("<OverlayLock>{0}</OverlayLock>", .OverlayLock.ToLower()))
                ' AddressLock is written only when IsSecurityHigh is False, so a high-security
                ' message has no AddressLock element at all.
                If IsSecurityHigh = False Then
                    output.Append(String.Format("<AddressLock>{0}</AddressLock>", .AddressLock.ToLower()))
                End If

                output.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", .DeleteJobLock.ToLower()))
                output.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", .PriorityJobChangeLock.ToLower()))
                ' FromAddressLock2 and AuthDataRegisterLock are written exactly as stored, without
                ' lower-casing, and a Nothing value gives an empty element.
                output.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", .FromAddressLock2))
                output.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", .AuthDataRegisterLock))
                output.Append("</OperationLevel>")
            End With

            ' The result is a single OperationLevel element with no XML declaration and no
            ' namespace.
            Return output.ToString()

        End Function

    End Class
End Namespace
