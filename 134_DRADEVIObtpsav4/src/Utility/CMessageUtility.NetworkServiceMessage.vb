' Builds the XML message strings that carry device network settings, with one shared function per
' settings section: TCP/IP general, IPsec policy, TCP socket, web service and single sign-on. Most
' functions serialize their section of a CDeviceNetworkSetting with
' CXmlSerializeUtility.GetSerializedXml. They then load the text into an XmlDocument and insert an
' ArraySize element, holding the item count, as the first child of a list parent. The TCP/IP
' general builder first compares a copy of the new settings with targetOld and clears what has not
' changed, so its message carries mostly the differences. An exception in the outer stage of any
' function makes it return Nothing instead of a string.
Imports System.Xml
Imports System.Net.Mail
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' TCPネットワーク設定する為のXMLメッセージを取得する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String

            ' Works on a copy of target. Sections equal to targetOld are cleared, then IPsec
            ' entries that are still referenced by registered policies or that are unchanged are
            ' removed. The rest is serialized, annotated with ArraySize and has its DNS server
            ' tags rewritten as text. targetOld is changed in place, because entries are removed
            ' from its IPsec lists. The result is the inner XML of TcpipGeneral, or Nothing if
            ' preparation or serialization throws.
            Dim doc As XmlDocument = New XmlDocument
            ' These three are shared by every ArraySize step below; each step overwrites them, and
            ' Finally clears them.
            Dim targetNodes As XmlNodeList
            Dim parentNode As XmlNode
            Dim addElement As XmlElement

            ' ネットワーク設定クラスインスタンス生成
            Dim copyTarget As CDeviceNetworkSetting = target.Copy()
            Dim copyTargetOld As New XmlDocument

            ' Outer Try: any failure before serialization finishes ends in the Catch and yields
            ' Nothing. One example is calling Equals on a section that is already Nothing in the
            ' copy or in targetOld.
            Try
                ' A section identical to targetOld is set to Nothing in the copy. Clearing here
                ' also skips that section's deeper trimming, because the Dns and Ipsec blocks
                ' below run only for sections that survived.
                If copyTarget.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) = True Then
                    copyTarget.TcpipGeneral.Ipsec = Nothing
                End If
                If copyTarget.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) = True Then
                    copyTarget.TcpipGeneral.Ipv6Address = Nothing
                End If
                If copyTarget.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) = True Then
                    copyTarget.TcpipGeneral.Dns = Nothing
                End If
                If copyTarget.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) = True Then
                    copyTarget.TcpipGeneral.Address = Nothing
                End If

                If copyTarget.TcpipGeneral.Dns IsNot Nothing Then

                    ' index2 walks from the last server backwards while the For counter only
                    ' counts iterations. Each RemoveAt therefore hits an index above every one
                    ' still to be checked, and no server is skipped. Example: priorities "1", "",
                    ' "2" give index2 = 2 kept, 1 removed, 0 kept, leaving two servers.
                    Dim index2 As Integer = copyTarget.TcpipGeneral.Dns.DNSServerList.Count - 1
                    For index As Integer = 0 To copyTarget.TcpipGeneral.Dns.DNSServerList.Count - 1
                        If copyTarget.TcpipGeneral.Dns.DNSServerList.Item(index2).Priority.Equals("") = True Then
                            copyTarget.TcpipGeneral.Dns.DNSServerList.RemoveAt(index2)
                        End If
                        index2 -= 1
                    Next

                    ' Inside a changed Dns section, sub-settings that match the old ones are still
                    ' cleared one by one. DNSServerList is not compared, so its filtered entries
                    ' always stay whenever Dns differs.
                    If copyTarget.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) = True Then
                        copyTarget.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If
                    If copyTarget.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) = True Then
                        copyTarget.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If
                    If copyTarget.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) = True Then
                        copyTarget.TcpipGeneral.Dns.Llmnr = Nothing
                    End If
                    If copyTarget.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) = True Then
                        copyTarget.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If

                End If

                If copyTarget.TcpipGeneral.Ipsec IsNot Nothing Then

                    ' These sorted lists collect zero-based indexes, with the index as both key
                    ' and value. SortedList rejects duplicate keys, hence the ContainsKey checks,
                    ' and keeps Values ascending for the reverse-order removals below.
                    Dim IpsecSaList As New SortedList(Of Integer, Integer)
                    Dim PfsList As New SortedList(Of Integer, Integer)
                    Dim ProtocolAssignList As New SortedList(Of Integer, Integer)

                    'IPsec：有効の場合
                    If targetOld.TcpipGeneral.Ipsec.IsEnable = True Then

                        If copyTarget.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) = True Then
                            copyTarget.TcpipGeneral.Ipsec.Ike1 = Nothing
                        End If
                        If copyTarget.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) = True Then
                            copyTarget.TcpipGeneral.Ipsec.Ike2 = Nothing
                        End If

                        ' Policy numbers are one-based, so 1 is subtracted to get the list index,
                        ' and an SA number is collected only for a "Protect" policy. Example: a
                        ' Protect policy with IpsecSaNo "3", CorrespondencePartAddressNo "1" and
                        ' ProtocolAssignNo "2" adds 2, 0 and 1 to the three lists. A number that
                        ' CInt cannot convert throws, and the outer Catch returns Nothing.
                        For Each ordIpsecPolicy As CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList

                            If ordIpsecPolicy.IsEntry = True Then

                                Dim num As Integer

                                If ordIpsecPolicy.Action.Equals("Protect") = True Then
                                    num = CInt(ordIpsecPolicy.IpsecSaNo) - 1
                                    If IpsecSaList.ContainsKey(num) = False Then
                                        IpsecSaList.Add(num, num)
                                    End If
                                End If

                                num = CInt(ordIpsecPolicy.CorrespondencePartAddressNo) - 1
                                If PfsList.ContainsKey(num) = False Then
                                    PfsList.Add(num, num)
                                End If

                                num = CInt(ordIpsecPolicy.ProtocolAssignNo) - 1
                                If ProtocolAssignList.ContainsKey(num) = False Then
                                    ProtocolAssignList.Add(num, num)
                                End If

                            End If

                        Next

                        ' Removal runs from the highest index down, so earlier removals do not
                        ' shift positions still to be removed; indexes 0 and 2 are removed as 2,
                        ' then 0. The same index is removed from targetOld so that both lists stay
                        ' aligned for the element-by-element comparisons below. Each list is
                        ' cleared afterwards for reuse.
                        For index3 As Integer = IpsecSaList.Count - 1 To 0 Step -1
                            copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(IpsecSaList.Values(index3))
                            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(IpsecSaList.Values(index3))
                        Next
                        IpsecSaList.Clear()
                        For index3 As Integer = PfsList.Count - 1 To 0 Step -1
                            copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(PfsList.Values(index3))
                            targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(PfsList.Values(index3))
                        Next
                        PfsList.Clear()
                        For index3 As Integer = ProtocolAssignList.Count - 1 To 0 Step -1
                            copyTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ProtocolAssignList.Values(index3))
                            targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ProtocolAssignList.Values(index3))
                        Next
                        ProtocolAssignList.Clear()

                    Else

                        copyTarget.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                    End If

                    ' Both branches end here, so Enable and the policy list are never carried by
                    ' this message. GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy serializes
                    ' the policy list instead.
                    copyTarget.TcpipGeneral.Ipsec.Enable = Nothing
                    copyTarget.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                    ' An IKE phase that is still present but not registered (IsEntry False) loses
                    ' its algorithm, lifetime and Diffie-Hellman fields. The IsNot Nothing guard
                    ' covers phases already cleared as unchanged. Ike2 has no NegotiationMode to
                    ' clear.
                    If copyTarget.TcpipGeneral.Ipsec.Ike1 IsNot Nothing AndAlso copyTarget.TcpipGeneral.Ipsec.Ike1.IsEntry = False Then
                        copyTarget.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                    End If
                    If copyTarget.TcpipGeneral.Ipsec.Ike2 IsNot Nothing AndAlso copyTarget.TcpipGeneral.Ipsec.Ike2.IsEntry = False Then
                        copyTarget.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                        copyTarget.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                    End If

                    ' Each remaining SA is compared with the one at the same index in targetOld,
                    ' which relies on both lists having had the same entries removed. Unchanged
                    ' SAs are queued for removal. Changed ones keep only the fields for their key
                    ' exchange mode: "Manual" drops the automatic-exchange and algorithm fields,
                    ' and any other value drops IpsecManual.
                    For index3 As Integer = 0 To copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1

                        If copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3)) = True Then
                            IpsecSaList.Add(index3, index3)
                        Else
                            If copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).KeyExchange = "Manual" Then
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).KeyExchangeAuth = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).Esn = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).ReplayDetection = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).PerfectForwardSecrecy = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).DiffieHellman1 = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).DiffieHellman2 = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).EspEncryptionAlgorithmInfo = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).EspEncryptionAlgorithm = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).EspAuthAlgorithmInfo = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).EspAuthAlgorithm = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).AhAuthAlgorithm = Nothing
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).AhAuthAlgorithmInfo = Nothing
                            Else
                                copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(index3).IpsecManual = Nothing
                            End If
                        End If

                    Next

                    ' PFS and protocol-assign entries equal to the old ones are queued here and
                    ' removed further down.
                    For index4 As Integer = 0 To copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        If copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(index4).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(index4)) = True Then
                            PfsList.Add(index4, index4)
                        End If
                    Next

                    For index5 As Integer = 0 To copyTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                        If copyTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(index5).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(index5)) = True Then
                            ProtocolAssignList.Add(index5, index5)
                        End If
                    Next

                    For index3 As Integer = IpsecSaList.Count - 1 To 0 Step -1
                        copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(IpsecSaList.Values(index3))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(IpsecSaList.Values(index3))
                    Next
                    IpsecSaList.Clear()
                    ' Unlike the SA list, these removals touch only the copy; nothing later in
                    ' this function compares these two lists with targetOld again.
                    For index3 As Integer = PfsList.Count - 1 To 0 Step -1
                        copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(PfsList.Values(index3))
                    Next
                    PfsList.Clear()
                    For index3 As Integer = ProtocolAssignList.Count - 1 To 0 Step -1
                        copyTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ProtocolAssignList.Values(index3))
                    Next
                    ProtocolAssignList.Clear()

                    ' The IPsec error data is never part of this message.
                    copyTarget.TcpipGeneral.Ipsec.IpsecError = Nothing

                    ' An SA list emptied by the removals becomes Nothing rather than staying an
                    ' empty list.
                    If copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count = 0 Then
                        copyTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList = Nothing
                    End If

                    ' For each correspondent address whose pre-shared key is disabled, all three
                    ' key forms are cleared, so no key value is left in the copy.
                    For index6 As Integer = 0 To copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        If copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(index6).IsPreSharedKeyEnable = False Then
                            copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(index6).PreSharedKey = Nothing
                            copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(index6).PreSharedKeyHex = Nothing
                            copyTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(index6).PreSharedKeyString = Nothing
                        End If
                    Next
                End If

                ' シリアル化して 文字列にする
                Dim targetString As String = CXmlSerializeUtility.GetSerializedXml(copyTarget.TcpipGeneral, GetType(DataObjectV74.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                ' The serialized text is loaded into a DOM so that list elements can be located
                ' with XPath and annotated.
                doc.LoadXml(targetString)

                ' NamespaceManagerオブジェクトを作成
                Dim nsManager As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)

                ' Inner Try: a failure while annotating is swallowed. targetString then keeps its
                ' last value, which is the full serialized XML if the failure came before the
                ' InnerXml step.
                Try
                    ' AutoConfig(IPv4)
                    targetNodes = doc.SelectNodes("//AutoConfig")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If

                    ' DNS-DnsSearchDomain
                    targetNodes = doc.SelectNodes("//DnsSearchDomain")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If

                    ' Ipsec-Ike1|2
                    targetNodes = doc.SelectNodes("//IkeInfo")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If

                    ' Ipsec-Ike2.DiffieHellman
                    targetNodes = doc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If

                    ' Ipsec-SA
                    Dim cntIpsecSa As Integer = 0
                    targetNodes = doc.SelectNodes("//IpsecSaInfo")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        cntIpsecSa = targetNodes.Count
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If

                    ' Ipsec-SA.DiffieHellmanIke2
                    For n As Integer = 1 To cntIpsecSa
                        ' XPath positions are one-based, so n starts at 1. The predicate [n]
                        ' counts only IpsecSaInfo siblings, so the ArraySize inserted before them
                        ' does not shift the numbering. Example: with two SAs, n = 2 selects the
                        ' second SA's Diffie-Hellman entries.
                        targetNodes = doc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", n))
                        If targetNodes.Count > 0 Then
                            ' 配列サイズ用の要素を作成
                            parentNode = targetNodes(0).ParentNode
                            addElement = doc.CreateElement("ArraySize")
                            cntIpsecSa = targetNodes.Count
                            addElement.InnerText = targetNodes.Count.ToString()
                            parentNode.InsertBefore(addElement, parentNode.FirstChild)
                        End If
                    Next

                    ' Ipsec-CorrespondencePartAddress
                    targetNodes = doc.SelectNodes("//PfsInfo")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If

                    ' Ipsec-ProtocolAssign
                    targetNodes = doc.SelectNodes("//ProtocolAssignInfo")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If
                    ' Ipsec-IpsecPolicy
                    targetNodes = doc.SelectNodes("//IpsecPolicyInfo")
                    If targetNodes.Count > 0 Then
                        ' 配列サイズ用の要素を作成
                        parentNode = targetNodes(0).ParentNode
                        addElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                    End If
                    ' Taking InnerXml of TcpipGeneral drops the root element, so the returned text
                    ' holds only its child elements.
                    targetString = doc.SelectSingleNode("//TcpipGeneral").InnerXml

                    ' dnsServerListを使用しないため（MFPでのバージョン差異防止のため）文字列の置換
                    targetString = targetString.Replace("ServerList", "Server")
                    ' The new ServerList opens right after the search domain list, with the
                    ' number of servers as its ArraySize. If DnsSearchDomainList is
                    ' absent from the text, no opening tag is added here.
                    targetString = targetString.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(copyTarget.TcpipGeneral.Dns Is Nothing, 0, copyTarget.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                    ' Closing the new wrapper just before </Dns> places all DNS content that
                    ' followed the search domain list inside ServerList. Example: with two servers
                    ' left after the empty-priority removal, the wrapper opens with
                    ' <ArraySize>2</ArraySize>.
                    targetString = targetString.Replace("</Dns>", "</ServerList></Dns>")
                Catch ex As Exception
                End Try


                ' This line is reached after the inner Try whether or not the annotation
                ' succeeded.
                Return targetString   ' XML文字列を返す

            Catch ex As Exception
                Return Nothing
            Finally
                ' Finally runs after either Return, so these references are cleared on success and
                ' on failure.
                targetNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' TCPネットワーク設定する為のXMLメッセージを取得する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String
            ' Builds a message carrying only the IPsec policy list. On a copy of target, every
            ' other TcpipGeneral and Ipsec section is set to Nothing, then each policy is trimmed
            ' by state; targetOld is not read. The result is the TcpipGeneral inner XML when at
            ' least one IpsecPolicyInfo exists, otherwise the full serialized text, or Nothing if
            ' the preparation throws.
            Dim tmpTarget As CDeviceNetworkSetting = target.Copy()

            Try

                tmpTarget.TcpipGeneral.Ipv6Enable = Nothing
                tmpTarget.TcpipGeneral.Ipv6Address = Nothing
                tmpTarget.TcpipGeneral.Dns = Nothing
                tmpTarget.TcpipGeneral.Address = Nothing
                tmpTarget.TcpipGeneral.Ipsec.Ike = Nothing
                tmpTarget.TcpipGeneral.Ipsec.Ike1 = Nothing
                tmpTarget.TcpipGeneral.Ipsec.Ike2 = Nothing
                tmpTarget.TcpipGeneral.Ipsec.IpsecSa = Nothing
                tmpTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
                tmpTarget.TcpipGeneral.Ipsec.ProtocolAssign = Nothing
                tmpTarget.TcpipGeneral.Ipsec.IpsecError = Nothing
                ' Unregistered policies lose their action, numbers, detection and name. Registered
                ' ones drop IpsecSaNo unless their Action is "Protect", which is the same rule the
                ' general builder uses when collecting SA numbers. Calling
                ' "Protect".Equals(Action) returns False for a Nothing Action instead of throwing.
                For Each ordIpsecPolicy As CIpsecPolicyInfo In tmpTarget.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList

                    If ordIpsecPolicy.IsEntry = False Then
                        ordIpsecPolicy.Action = Nothing
                        ordIpsecPolicy.CorrespondencePartAddressNo = Nothing
                        ordIpsecPolicy.Detection = Nothing
                        ordIpsecPolicy.IpsecSaNo = Nothing
                        ordIpsecPolicy.Name = Nothing
                        ordIpsecPolicy.ProtocolAssignNo = Nothing
                    Else
                        If "Protect".Equals(ordIpsecPolicy.Action) = False Then
                            ordIpsecPolicy.IpsecSaNo = Nothing
                        End If
                    End If

                Next

                ' シリアル化して 文字列にする
                Dim targetString As String = CXmlSerializeUtility.GetSerializedXml(tmpTarget.TcpipGeneral, GetType(DataObjectV74.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                targetString = CXmlSerializeUtility.GetSerializedXml(tmpTarget.TcpipGeneral, GetType(DataObjectV74.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                Dim doc As XmlDocument = New XmlDocument
                ' Loaded as a DOM so the policy entries can be counted and annotated with
                ' ArraySize, as in the general builder.
                doc.LoadXml(targetString)
                Dim nsManager As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                Try
                    Dim targetNodes As XmlNodeList = doc.SelectNodes("//IpsecPolicyInfo")
                    If targetNodes.Count > 0 Then
                        Dim parentNode As XmlNode = targetNodes(0).ParentNode
                        Dim addElement As XmlElement = doc.CreateElement("ArraySize")
                        addElement.InnerText = targetNodes.Count.ToString()
                        parentNode.InsertBefore(addElement, parentNode.FirstChild)
                        ' InnerXml is taken only inside this If. With no policy entries, the full
                        ' serialized XML, root element included, is returned unchanged.
                        targetString = doc.SelectSingleNode("//TcpipGeneral").InnerXml

                    End If
                Catch ex As Exception

                End Try

                ' Returned even when the annotation step threw, in which case targetString holds
                ' its last assigned value.
                Return targetString


            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' TcpSocketネットワーク設定する為のXMLメッセージを取得する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The TCP socket section is serialized directly, with no trimming or ArraySize
            ' annotation; any exception yields Nothing.
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DataObjectV74.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' WebServiceネットワーク設定する為のXMLメッセージを取得する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Clears CN on a copy of target and serializes the WebService section, adding an
            ' ArraySize before the proxy entries. It then appends a second serialization of the
            ' whole copied target using the CWebDavSetting type. Nothing is returned on any
            ' exception.
            Dim doc As XmlDocument = New XmlDocument

            Try
                ' CN is cleared on a copy, not on the caller's target.
                target = target.Copy()
                target.WebService.WebService.VerificationStrength.CN = Nothing

                Dim targetString As String = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(DataObjectV74.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
                ' Loaded as a DOM only so the proxy entries can be counted with XPath.
                doc.LoadXml(targetString)

                ' ProxySettingListの要素数を取得する
                Dim targetNodes As XmlNodeList = doc.SelectNodes("//ProxySettingList/ProxySetting")
                ' ArraySize is added only when at least one ProxySetting exists.
                If targetNodes.Count > 0 Then
                    Dim parentNode As XmlNode = targetNodes(0).ParentNode
                    Dim addElement As XmlElement = doc.CreateElement("ArraySize")
                    addElement.InnerText = targetNodes.Count.ToString()
                    parentNode.InsertBefore(addElement, parentNode.FirstChild)
                End If

                ' doc.InnerXml is the markup of the whole document, including any XML declaration
                ' the serialized text contained.
                targetString = doc.InnerXml
                ' Plain string concatenation, so the result is two XML fragments back to back
                ' rather than one rooted document.
                targetString += CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV74.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)

                Return targetString   ' XML文字列を返す
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' SingleSignOnService設定する為のXMLメッセージを取得する
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Follows the same shape as the web service builder but without copying, since nothing
            ' on target is modified. It serializes SingleSignOnService and adds an ArraySize
            ' before the security contexts. It then appends a second serialization of the whole
            ' target using the CSingleSignOnService type, and returns Nothing on any exception.
            Dim doc As XmlDocument = New XmlDocument
            Try

                Dim targetString As String = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(DataObjectV74.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
                doc.LoadXml(targetString)

                ' SecurityContextListの要素数を取得する
                Dim targetNodes As XmlNodeList = doc.SelectNodes("//SecurityContextList/SecurityContext")
                ' ArraySize is added only when at least one SecurityContext element exists.
                If targetNodes.Count > 0 Then
                    Dim parentNode As XmlNode = targetNodes(0).ParentNode
                    Dim addElement As XmlElement = doc.CreateElement("ArraySize")
                    addElement.InnerText = targetNodes.Count.ToString()
                    parentNode.InsertBefore(addElement, parentNode.FirstChild)
                End If

                ' The annotated document text is taken whole and the second serialization is
                ' concatenated after it, giving two fragments in one string.
                targetString = doc.InnerXml
                targetString += CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV74.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)

                Return targetString   ' XML文字列を返す
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

    End Class
End Namespace
