' Turns sections of a CDeviceNetworkSetting into XML message fragments, with one shared function
' per section: TCP/IP general settings compared against the previous settings, IPsec policies
' alone, TCP socket, web service, single sign-on and Windows network. Every function serializes
' its section through CXmlSerializeUtility.GetSerializedXml with the caller's message namespace.
' All but the TCP socket one then load the result into an XmlDocument and put an ArraySize child,
' holding the element count, first under the parent of each repeated element list. The TCP/IP and
' Windows network functions then keep only the children of the root element and rename tags by
' plain string replacement. The functions share no state and return Nothing when a step outside
' any inner Try throws, while a failure inside an inner Try is swallowed and the string is
' returned as last assigned.
Imports DRADEVIO.bt.psa.v4.DataObjectV00
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66s
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV68
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter
Imports System.Xml
Imports System.Xml.Serialization

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Builds the TcpipGeneral part of the message from a copy of target, leaving out every
        ''' section that equals the one in targetOld. targetOld is changed too: IpsecSa, PfsInfo and
        ''' ProtocolAssign entries removed from the copy for the active policies are also removed
        ''' from targetOld, so the lists stay aligned by index. Returns Nothing if anything outside
        ''' the inner Try fails.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String

            Dim XmlMessage As String
            Dim resultDocument As New XmlDocument
            Dim nsManager As XmlNamespaceManager
            Dim arraySizeList As XmlNodeList
            Dim arraySize As XmlElement
            Dim parent As XmlNode
            Dim tcpipGeneral As String

            Dim target_copy As CDeviceNetworkSetting
            ' Every Nothing assignment and RemoveAt below goes through target_copy or targetOld,
            ' never through target itself.
            target_copy = target.Copy

            Dim TTT As New XmlDocument

            ' Each Equals call dereferences a section of target_copy, so a Nothing TcpipGeneral,
            ' Ipsec, Ipv6Address, Dns or Address there throws, and the outer Catch returns
            ' Nothing.
            Try
                'IPsecセットしない、しない、しない
                If target_copy.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    target_copy.TcpipGeneral.Ipsec = Nothing
                End If

                If target_copy.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    target_copy.TcpipGeneral.Ipv6Address = Nothing
                End If

                'DNS
                If target_copy.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    target_copy.TcpipGeneral.Dns = Nothing
                End If

                'Address
                If target_copy.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    target_copy.TcpipGeneral.Address = Nothing
                End If

                ' Runs only when the DNS section differs from targetOld.
                ' targetOld.TcpipGeneral.Dns is then read field by field, so it must not be
                ' Nothing here.
                If target_copy.TcpipGeneral.Dns IsNot Nothing Then

                    'DNSServerList
                    Dim dnsCount As Integer = target_copy.TcpipGeneral.Dns.DNSServerList.Count - 1

                    ' The For bound is evaluated once, and dnsCount walks from the last index
                    ' down, so each RemoveAt only shifts entries already checked. Example: with
                    ' three servers where only the middle one has an empty Priority, index 2 is
                    ' kept, index 1 is removed and index 0 is kept. That leaves two servers, and
                    ' this count is later written into the ServerList ArraySize.
                    For i As Integer = 0 To target_copy.TcpipGeneral.Dns.DNSServerList.Count - 1
                        If target_copy.TcpipGeneral.Dns.DNSServerList(dnsCount).Priority.Equals("") Then
                            target_copy.TcpipGeneral.Dns.DNSServerList.RemoveAt(dnsCount)
                        End If
                        dnsCount -= 1
                    Next

                    ' From here each sub-field of Dns is cleared when it matches targetOld.
                    ' DNSServerList is never cleared this way; it is only trimmed by the loop
                    ' above.
                    If target_copy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        target_copy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If

                    If target_copy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        target_copy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If

                    If target_copy.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        target_copy.TcpipGeneral.Dns.Llmnr = Nothing
                    End If

                    If target_copy.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        target_copy.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If

                End If

                ' Runs only when the IPsec section differs from targetOld. Each SortedList maps an
                ' index to itself, which drops duplicate indexes and keeps them ascending. The
                ' removal loops can then walk Values from the end and delete the highest index
                ' first, so the lower indexes stay valid.
                If target_copy.TcpipGeneral.Ipsec IsNot Nothing Then
                    Dim ipSaitem As Integer
                    Dim PfsInfoItem As Integer
                    Dim protocolitem As Integer
                    Dim targetDic As New SortedList(Of Integer, Integer)
                    Dim targetPfsInfoDic As New SortedList(Of Integer, Integer)
                    Dim targetProtocolDic As New SortedList(Of Integer, Integer)

                    ' The branch depends on whether IPsec was enabled in targetOld, not in target.
                    If targetOld.TcpipGeneral.Ipsec.IsEnable = True Then
                        'IKE1.EncryptionAlgorithm
                        If target_copy.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                            target_copy.TcpipGeneral.Ipsec.Ike1 = Nothing
                        End If

                        'IKE2.EspEncryptionAlgorithm
                        If target_copy.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                            target_copy.TcpipGeneral.Ipsec.Ike2 = Nothing
                        End If

                        'According to IpsecPolicy to generate a array of needs to be deleted IpsecSa.
                        For Each ipsecPolicyInfo As CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                            ' Only policies with IsEntry True count. Their numbers are 1-based, so
                            ' 1 is subtracted to get list indexes. SA numbers are taken only for
                            ' Protect actions, while PFS and protocol numbers are taken for every
                            ' entered policy. CInt throws when a number cannot be converted, and
                            ' the outer Catch then returns Nothing. Example: entered Protect
                            ' policies with IpsecSaNo 2, 2 and 3 give SA indexes 1 and 2, each
                            ' once.
                            If ipsecPolicyInfo.IsEntry = True Then
                                'IpsecSa
                                If ipsecPolicyInfo.Action.Equals("Protect") Then
                                    ipSaitem = CInt(ipsecPolicyInfo.IpsecSaNo) - 1
                                    If Not targetDic.ContainsKey(ipSaitem) Then
                                        targetDic.Add(ipSaitem, ipSaitem)
                                    End If
                                End If

                                'PFS
                                PfsInfoItem = CInt(ipsecPolicyInfo.CorrespondencePartAddressNo) - 1
                                If Not targetPfsInfoDic.ContainsKey(PfsInfoItem) Then
                                    targetPfsInfoDic.Add(PfsInfoItem, PfsInfoItem)
                                End If

                                'ProtocolAssign
                                protocolitem = CInt(ipsecPolicyInfo.ProtocolAssignNo) - 1
                                If Not targetProtocolDic.ContainsKey(protocolitem) Then
                                    targetProtocolDic.Add(protocolitem, protocolitem)
                                End If

                            End If
                        Next

                        ' Continuing the example, index 2 is removed before index 1 in both lists.
                        ' Removing 1 first would shift entry 2 to index 1 and delete the wrong
                        ' one. An index past the end of a list throws, so the function returns
                        ' Nothing.
                        For ipSaitem = targetDic.Count - 1 To 0 Step -1
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(targetDic.Values.Item(ipSaitem))
                            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(targetDic.Values.Item(ipSaitem))
                        Next
                        targetDic.Clear()

                        For PfsInfoItem = targetPfsInfoDic.Count - 1 To 0 Step -1
                            ' PfsInfo and ProtocolAssign entries are removed from target_copy
                            ' and targetOld alike, so both lists stay aligned by index.
                            target_copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(targetPfsInfoDic.Values.Item(PfsInfoItem))
                            targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(targetPfsInfoDic.Values.Item(PfsInfoItem))
                        Next
                        targetPfsInfoDic.Clear()

                        For protocolitem = targetProtocolDic.Count - 1 To 0 Step -1
                            target_copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(targetProtocolDic.Values.Item(protocolitem))
                            targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(targetProtocolDic.Values.Item(protocolitem))
                        Next
                        targetProtocolDic.Clear()

                    Else
                        ' With IPsec disabled in targetOld, no entries are removed from any list.
                        target_copy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    End If

                    ' Enable and IpsecPolicy are dropped on both branches, so this message never
                    ' carries the policy list. GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy
                    ' builds that part from its own copy.
                    target_copy.TcpipGeneral.Ipsec.Enable = Nothing
                    target_copy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    ' An IKE phase that is not entered keeps its element but loses its algorithm,
                    ' lifetime, group and mode fields. Ike1 may already be Nothing here, because
                    ' it was cleared when it matched targetOld.
                    If target_copy.TcpipGeneral.Ipsec.Ike1 IsNot Nothing Then
                        If target_copy.TcpipGeneral.Ipsec.Ike1.IsEntry = False Then
                            target_copy.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                        End If

                    End If
                    ' Ike2 is stripped the same way, but its group field is DiffieHellman rather
                    ' than DiffieHellmanGroup, and it has no NegotiationMode.
                    If target_copy.TcpipGeneral.Ipsec.Ike2 IsNot Nothing Then
                        If target_copy.TcpipGeneral.Ipsec.Ike2.IsEntry = False Then
                            target_copy.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                            target_copy.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                        End If

                    End If


                    ' Compares SA entries position by position with targetOld, so targetOld's list
                    ' must be at least as long as target_copy's; otherwise the indexer throws and
                    ' Nothing is returned. targetDic is empty at this point, which matters because
                    ' Add throws on a key that is already present. An unchanged entry is marked
                    ' for removal. A changed Manual entry loses its IKE-negotiated fields, and any
                    ' other changed entry loses IpsecManual.
                    For ipSaitem = 0 To target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                        If target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem)) Then
                            targetDic.Add(ipSaitem, ipSaitem)
                        ElseIf target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).KeyExchange = "Manual" Then
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).KeyExchangeAuth = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).Esn = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).ReplayDetection = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).PerfectForwardSecrecy = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).DiffieHellman1 = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).DiffieHellman2 = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).EspEncryptionAlgorithmInfo = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).EspEncryptionAlgorithm = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).EspAuthAlgorithmInfo = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).EspAuthAlgorithm = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).AhAuthAlgorithm = Nothing
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).AhAuthAlgorithmInfo = Nothing
                        Else
                            target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(ipSaitem).IpsecManual = Nothing
                        End If
                    Next

                    ' PfsInfo and ProtocolAssign entries equal to the entry at the same position
                    ' in targetOld are marked for removal; changed ones are kept whole.
                    For PfsInfoItem = 0 To target_copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        If target_copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(PfsInfoItem).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(PfsInfoItem)) Then
                            targetPfsInfoDic.Add(PfsInfoItem, PfsInfoItem)
                        End If
                    Next

                    For ProtocolAssignItem As Integer = 0 To target_copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                        If target_copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(ProtocolAssignItem).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(ProtocolAssignItem)) Then
                            targetProtocolDic.Add(ProtocolAssignItem, ProtocolAssignItem)
                        End If
                    Next

                    ' Example: with four SA entries where entries 0 and 2 match targetOld, index 2
                    ' and then index 0 are removed, leaving the former entries 1 and 3. SA entries
                    ' are removed from targetOld too, while the PfsInfo and ProtocolAssign
                    ' removals below touch target_copy only.
                    For ipSaitem = targetDic.Count - 1 To 0 Step -1
                        target_copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(targetDic.Values.Item(ipSaitem))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(targetDic.Values.Item(ipSaitem))
                    Next
                    targetDic.Clear()

                    For PfsInfoItem = targetPfsInfoDic.Count - 1 To 0 Step -1
                        target_copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(targetPfsInfoDic.Values.Item(PfsInfoItem))
                    Next
                    targetPfsInfoDic.Clear()

                    For protocolitem = targetProtocolDic.Count - 1 To 0 Step -1
                        target_copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(targetProtocolDic.Values.Item(protocolitem))
                    Next
                    targetProtocolDic.Clear()

                End If


                'messageの作成
                tcpipGeneral = CXmlSerializeUtility.GetSerializedXml(target_copy.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)

                resultDocument.LoadXml(tcpipGeneral)
                'NameSpaceManagerを生成
                nsManager = New XmlNamespaceManager(resultDocument.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)

                ' Exceptions inside this block are swallowed. tcpipGeneral then holds either the
                ' raw serialized XML, with its root and without any ArraySize, or a partly renamed
                ' string, and the function still returns it.
                Try
                    ' AutoConfig
                    arraySizeList = resultDocument.SelectNodes("//AutoConfig")
                    ' The XPath matches every AutoConfig in the document, but ArraySize is
                    ' inserted only once, as the first child of the first match's parent, holding
                    ' the total count. Example: three AutoConfig elements under one list give an
                    ' ArraySize of 3 ahead of them. The same pattern repeats for the lists below.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' DnsSearchDomain
                    arraySizeList = resultDocument.SelectNodes("//DnsSearchDomain")
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' Ike1とIKE2「IkeInfo」
                    arraySizeList = resultDocument.SelectNodes("//IkeInfo")
                    ' IkeInfo can sit under both Ike1 and Ike2. The count covers the whole
                    ' document, while only the first match's parent receives the ArraySize.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' IKE2の「DiffieHellmanInfo」
                    arraySizeList = resultDocument.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                    ' This path starts at Ike2, so the DiffieHellmanInfo lists inside SA entries
                    ' are not counted here; they are handled per SA below.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' iCount keeps the number of IpsecSaInfo elements so that the next loop visits
                    ' each SA. It stays 0 when there are none, and the loop then does not run.
                    Dim iCount As Integer = 0
                    ' Ikeの「DiffieHellmanInfo」
                    arraySizeList = resultDocument.SelectNodes("//IpsecSaInfo")
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        iCount = arraySizeList.Count
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' XPath positions are 1-based, so IpsecSaInfo[1] is the first SA in its list,
                    ' and each SA's DiffieHellmanIke2 list gets its own ArraySize. iCount is
                    ' reassigned inside the loop, but a VB For evaluates its end value once, so
                    ' the number of passes stays the SA count.
                    For iTmp As Integer = 1 To iCount
                        arraySizeList = resultDocument.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", iTmp))
                        If arraySizeList.Count > 0 Then
                            parent = arraySizeList.Item(0).ParentNode
                            '子要素の作成
                            arraySize = resultDocument.CreateElement("ArraySize")
                            iCount = arraySizeList.Count
                            arraySize.InnerText = arraySizeList.Count.ToString

                            parent.InsertBefore(arraySize, parent.FirstChild)
                        End If
                    Next

                    ' CorrespondencePartAddress
                    arraySizeList = resultDocument.SelectNodes("//PfsInfo")
                    ' PfsInfo elements left after the removals above are the ones counted here.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' ProtocolAssign
                    arraySizeList = resultDocument.SelectNodes("//ProtocolAssignInfo")
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' IpsecPolicy

                    arraySizeList = resultDocument.SelectNodes("//IpsecPolicyInfo")
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' InnerXml drops the TcpipGeneral start and end tags and keeps only its
                    ' children. If no such element exists, SelectSingleNode returns Nothing, and
                    ' the resulting exception lands in the inner Catch.
                    tcpipGeneral = resultDocument.SelectSingleNode("//TcpipGeneral").InnerXml
                    ' This is a plain substring replacement over the whole string, tags and text
                    ' alike, so an element named DNSServerList becomes DNSServer and
                    ' DNSIpv6ServerList becomes DNSIpv6Server. It must run before the next
                    ' replacement, or the ServerList wrapper inserted there would be renamed as
                    ' well.
                    tcpipGeneral = tcpipGeneral.Replace("ServerList", "Server")
                    ' Opens a ServerList wrapper right after DnsSearchDomainList; the wrapper
                    ' holds the DNS server elements that follow it. Its ArraySize is the
                    ' number of servers.
                    tcpipGeneral = tcpipGeneral.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(target_copy.TcpipGeneral.Dns Is Nothing, 0, target_copy.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                    ' Closes the wrapper just before the end of Dns, so the wrapper spans
                    ' everything between DnsSearchDomainList and the end of the Dns element.
                    tcpipGeneral = tcpipGeneral.Replace("</Dns>", "</ServerList></Dns>")

                Catch ex As Exception

                End Try

                ' メッセージを取得
                XmlMessage = tcpipGeneral
            Catch ex As Exception
                ' Any failure outside the inner Try discards the message and returns Nothing, but
                ' targetOld keeps any entries already removed from it.
                Return Nothing
            Finally
                ' These run after the return value has been fixed, so they do not change what the
                ' caller receives.
                arraySizeList = Nothing
                parent = Nothing
                resultDocument = Nothing
            End Try
            Return XmlMessage
        End Function

        ''' <summary>
        ''' Builds the message that carries only the IPsec policy list, which
        ''' GetDeviceNetworkSetting_TcpipGeneral always drops. The DNS, address, IPv6, IKE, SA, PFS
        ''' and protocol sections are cleared on a copy of target before serializing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String

            Dim tcpipGeneral As String


            Dim target_copy As CDeviceNetworkSetting
            target_copy = target.Copy

            Try
                target_copy.TcpipGeneral.Ipv6Enable = Nothing
                target_copy.TcpipGeneral.Ipv6Address = Nothing
                target_copy.TcpipGeneral.Dns = Nothing
                target_copy.TcpipGeneral.Address = Nothing
                target_copy.TcpipGeneral.Ipsec.Ike = Nothing
                target_copy.TcpipGeneral.Ipsec.Ike1 = Nothing
                target_copy.TcpipGeneral.Ipsec.Ike2 = Nothing
                target_copy.TcpipGeneral.Ipsec.IpsecSa = Nothing
                target_copy.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
                target_copy.TcpipGeneral.Ipsec.ProtocolAssign = Nothing


                ' A Nothing Ipsec or IpsecPolicy on the copy throws here, so Nothing is returned.
                ' Policies not entered keep their element but lose their detail fields. Entered
                ' policies keep theirs, except that IpsecSaNo is dropped for any action other than
                ' Protect. This matches GetDeviceNetworkSetting_TcpipGeneral, which reads SA
                ' numbers only from Protect policies.
                For Each ipsecPolicyInfo As CIpsecPolicyInfo In target_copy.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                    If ipsecPolicyInfo.IsEntry = False Then
                        ipsecPolicyInfo.Action = Nothing
                        ipsecPolicyInfo.CorrespondencePartAddressNo = Nothing
                        ipsecPolicyInfo.Detection = Nothing
                        ipsecPolicyInfo.IpsecSaNo = Nothing
                        ipsecPolicyInfo.Name = Nothing
                        ipsecPolicyInfo.ProtocolAssignNo = Nothing
                    Else
                        ' Calling Equals on the literal means a Nothing Action counts as not
                        ' Protect instead of throwing.
                        If Not "Protect".Equals(ipsecPolicyInfo.Action) Then
                            ipsecPolicyInfo.IpsecSaNo = Nothing
                        End If
                    End If
                Next

                'messageの作成
                tcpipGeneral = CXmlSerializeUtility.GetSerializedXml(target_copy.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)

                tcpipGeneral = CXmlSerializeUtility.GetSerializedXml(target_copy.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
                Dim resultDocument As New XmlDocument
                Dim nsManager As XmlNamespaceManager
                resultDocument.LoadXml(tcpipGeneral)
                'NameSpaceManagerを生成
                nsManager = New XmlNamespaceManager(resultDocument.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)

                Try

                    Dim arraySizeList As XmlNodeList
                    Dim arraySize As XmlElement
                    Dim parent As XmlNode
                    ' IpsecPolicyInfo
                    arraySizeList = resultDocument.SelectNodes("//IpsecPolicyInfo")
                    ' ArraySize is added, and the root stripped, only when at least one
                    ' IpsecPolicyInfo exists. With none, or if this block throws, the raw
                    ' serialized XML is returned with its TcpipGeneral root.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                        tcpipGeneral = resultDocument.SelectSingleNode("//TcpipGeneral").InnerXml
                    End If

                Catch ex As Exception

                End Try

                Return tcpipGeneral
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes the TcpSocket section as it is, with no ArraySize insertion or tag renaming;
        ''' Nothing comes back if serialization throws.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim tcpSocket As String

            Try
                'messageの作成
                tcpSocket = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(CTcpSocket), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
            Return tcpSocket
        End Function

        ''' <summary>
        ''' Builds the web service message from a copy of target with VerificationStrength.CN
        ''' cleared, adds an ArraySize to the proxy list, and appends a second serialization after
        ''' it.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim webSetting As String
            Dim resultDocument As New XmlDocument
            Dim arraySizeList As XmlNodeList
            Dim arraySize As XmlElement
            Dim parent As XmlNode

            Try
                ' This changes a copy, not the caller's target.
                target = target.Copy()
                ' Throws, and so returns Nothing, if WebService, its inner WebService or
                ' VerificationStrength is Nothing.
                target.WebService.WebService.VerificationStrength.CN = Nothing

                'messageの作成
                webSetting = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(CWebServiceSetting), MessageNamespace)
                resultDocument.LoadXml(webSetting)

                ' ArraySize is added only when at least one ProxySetting exists.
                arraySizeList = resultDocument.SelectNodes("//ProxySettingList/ProxySetting")
                If arraySizeList.Count > 0 Then
                    '親要素の取得
                    parent = arraySizeList.Item(0).ParentNode
                    '子要素の作成
                    arraySize = resultDocument.CreateElement("ArraySize")
                    arraySize.InnerText = arraySizeList.Count.ToString

                    parent.InsertBefore(arraySize, parent.FirstChild)
                End If

                ' resultDocument.InnerXml is the whole document, root element and any XML
                ' declaration included. The TCP/IP functions, by contrast, keep only the root's
                ' children.
                webSetting = resultDocument.InnerXml


                ' The second serialization is of the whole copied setting object, with
                ' CWebDavSetting given as its type. Its text is joined directly after the first,
                ' so the result holds two serializations back to back.
                webSetting = webSetting & CXmlSerializeUtility.GetSerializedXml(target, GetType(CWebDavSetting), MessageNamespace)

                Return webSetting
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Builds the single sign-on message straight from target.SingleSignOnService, with no copy
        ''' and no assignment to target. It adds an ArraySize to the security context list and
        ''' appends a second serialization after it.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim webSetting As String
            Dim resultDocument As New XmlDocument
            Dim arraySizeList As XmlNodeList
            Dim arraySize As XmlElement
            Dim parent As XmlNode

            Try

                'messageの作成
                webSetting = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(CSingleSignOnService), MessageNamespace)
                resultDocument.LoadXml(webSetting)

                arraySizeList = resultDocument.SelectNodes("//SecurityContextList/SecurityContext")
                ' ArraySize is added only when at least one SecurityContext element exists.
                If arraySizeList.Count > 0 Then
                    '親要素の取得
                    parent = arraySizeList.Item(0).ParentNode
                    '子要素の作成
                    arraySize = resultDocument.CreateElement("ArraySize")
                    arraySize.InnerText = arraySizeList.Count.ToString

                    parent.InsertBefore(arraySize, parent.FirstChild)
                End If

                webSetting = resultDocument.InnerXml

                ' As in the web service function, the whole document is kept, and a serialization
                ' of the whole target, typed as CSingleSignOnService, is appended directly after
                ' it.
                webSetting = webSetting & CXmlSerializeUtility.GetSerializedXml(target, GetType(CSingleSignOnService), MessageNamespace)


                Return webSetting
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Builds the Windows network message: ArraySize elements for the SMB printer and server
        ''' lists, the WindowsNetwork root stripped, and tag names rewritten by string replacement,
        ''' with one extra rename when IsPKI is True.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPKI As Boolean) As String

            Dim WindowsNetworkSetting As String
            Dim resultDocument As New XmlDocument
            Dim nsManager As XmlNamespaceManager
            Dim arraySizeList As XmlNodeList
            Dim arraySize As XmlElement
            Dim parent As XmlNode

            Try

                'messageの作成
                WindowsNetworkSetting = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(CWindowsNetwork), MessageNamespace)
                resultDocument.LoadXml(WindowsNetworkSetting)

                'NameSpaceManagerを生成
                nsManager = New XmlNamespaceManager(resultDocument.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)

                Try
                    ' SmbPrinter
                    arraySizeList = resultDocument.SelectNodes("//SmbPrinter")
                    ' SMB printers are counted across the whole document, and the ArraySize goes
                    ' in as the first child of the first printer's parent.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    ' Server
                    arraySizeList = resultDocument.SelectNodes("//Server")
                    ' This XPath matches only elements named exactly Server, so a WinsServerList
                    ' element is not counted here even though it is renamed to ServerList below.
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList.Item(0).ParentNode
                        '子要素の作成
                        arraySize = resultDocument.CreateElement("ArraySize")
                        arraySize.InnerText = arraySizeList.Count.ToString

                        parent.InsertBefore(arraySize, parent.FirstChild)
                    End If

                    WindowsNetworkSetting = resultDocument.SelectSingleNode("//WindowsNetwork").InnerXml
                    ' These replacements act on substrings across the whole text, so text values
                    ' containing these words change too, and the NtlmSetting rename runs only for
                    ' PKI. If any step in this block throws, the raw serialized XML is returned
                    ' with its root and without the renames.
                    WindowsNetworkSetting = WindowsNetworkSetting.Replace("WinsServerList", "ServerList")
                    WindowsNetworkSetting = WindowsNetworkSetting.Replace("SmbServerSetting", "ServerSetting")
                    If IsPKI Then
                        WindowsNetworkSetting = WindowsNetworkSetting.Replace("NtlmSetting", "SmbSetting")
                    End If

                Catch ex As Exception

                End Try

                Return WindowsNetworkSetting
            Catch ex As Exception
                Return Nothing
            Finally
                arraySizeList = Nothing
                parent = Nothing
                resultDocument = Nothing
            End Try

        End Function

    End Class
End Namespace
