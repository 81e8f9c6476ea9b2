' Builds XML message fragments for sections of a device network setting object. Each builder
' serializes one section through CXmlSerializeUtility.GetSerializedXml, loads the text into an
' XmlDocument, and inserts an ArraySize element holding the item count as the first child of each
' list's parent. Most builders then keep only the root's inner XML and rename tags by plain string
' replacement. The two TcpipGeneral builders first prune a copy of the target: the general one
' drops whatever equals the previous setting in targetOld and always leaves the IPsec policy list
' out, while the policy one keeps only that list. All but the WindowsNetwork builder return
' Nothing when serialization or loading throws.
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace Utility
    Partial Public Class CMessageUtility

#Region "IndexMessage"
        ''' <summary>
        ''' Returns the inner XML of a serialized TcpipGeneral section that carries only what
        ''' differs from targetOld, or Nothing if pruning, serialization or loading throws. Pruning
        ''' is done on newTarget, but IPsec list entries are also removed from targetOld's own
        ''' lists, so the caller's old object is changed by this call.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As String
            Dim nsmgr As XmlNamespaceManager

            Dim nodeList As XmlNodeList
            Dim context As String
            Dim newTarget As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting
            newTarget = target.Copy()
            Dim doc As XmlDocument = New XmlDocument()
            Dim docUpdate As XmlDocument = New XmlDocument()
            Dim eleNetwork As XmlElement
            Dim eleAttribute As XmlElement
            Dim sibling As XmlNode

            Try
                ' Each top-level section equal to the old one is set to Nothing in the copy, so
                ' only changed sections stay in what gets serialized. If Ipsec, Ipv6Address, Dns
                ' or Address is already Nothing in the copy, Equals throws and the method returns
                ' Nothing.
                If newTarget.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    newTarget.TcpipGeneral.Ipsec = Nothing
                End If

                If newTarget.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    newTarget.TcpipGeneral.Ipv6Address = Nothing
                End If

                If newTarget.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    newTarget.TcpipGeneral.Dns = Nothing
                End If

                If newTarget.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    newTarget.TcpipGeneral.Address = Nothing
                End If

                ' Reached only when the DNS section changed: servers with an empty Priority are
                ' dropped, and DNS sub-settings that equal the old ones are cleared.
                If newTarget.TcpipGeneral.Dns IsNot Nothing Then
                    Dim i As Integer, count As Integer

                    'DNSServer
                    i = newTarget.TcpipGeneral.Dns.DNSServerList.Count - 1
                    ' The For limit is read once, so the loop runs the original count of times
                    ' while i walks down from the last index. Removing at i therefore never shifts
                    ' an index still to be visited. With three servers, i visits 2, 1, 0, and
                    ' removing index 1 leaves index 0 in place for the last pass.
                    For count = 0 To newTarget.TcpipGeneral.Dns.DNSServerList.Count - 1
                        If newTarget.TcpipGeneral.Dns.DNSServerList(i).Priority.Equals("") Then
                            newTarget.TcpipGeneral.Dns.DNSServerList.RemoveAt(i)
                        End If
                        i = i - 1
                    Next
                    If newTarget.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        newTarget.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If
                    If newTarget.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        newTarget.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If
                    If newTarget.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        newTarget.TcpipGeneral.Dns.Llmnr = Nothing
                    End If
                    If newTarget.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        newTarget.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If

                End If

                ' The SA, peer-address and protocol-assignment lists are later compared with the
                ' old lists by index, so the new and old lists must stay aligned position for
                ' position through every removal in this block.
                If newTarget.TcpipGeneral.Ipsec IsNot Nothing Then
                    Dim listIpsecSaNo As New SortedList(Of Integer, Integer)
                    Dim listCorrespondencePartAddressNo As New SortedList(Of Integer, Integer)
                    Dim listProtocolAssignNo As New SortedList(Of Integer, Integer)
                    Dim valueParse As Integer
                    Dim i As Integer

                    ' When IPsec was enabled before, Ike1 and Ike2 are cleared if unchanged. Every
                    ' SA, peer address and protocol assignment that an existing policy entry
                    ' refers to is then removed from both the new and the old lists.
                    If targetOld.TcpipGeneral.Ipsec.IsEnable Then

                        If newTarget.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                            newTarget.TcpipGeneral.Ipsec.Ike1 = Nothing
                        End If

                        If newTarget.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                            newTarget.TcpipGeneral.Ipsec.Ike2 = Nothing
                        End If

                        ' Policies are read from targetOld, and their stored numbers are 1-based,
                        ' so 1 is subtracted to get list indexes. SortedList drops duplicates and
                        ' keeps the indexes ascending: policies naming SA numbers 3, 1 and 3 give
                        ' keys 0 and 2. Only a Protect action contributes its SA number, while
                        ' every entry policy contributes its peer-address and protocol numbers. A
                        ' number CInt cannot convert sends the method to its Nothing return.
                        For Each ipsecPolicyInfo As DataObjectV65.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList

                            If ipsecPolicyInfo.IsEntry Then
                                If ipsecPolicyInfo.Action.Equals("Protect") Then
                                    valueParse = CInt(ipsecPolicyInfo.IpsecSaNo) - 1
                                    If Not listIpsecSaNo.ContainsKey(valueParse) Then
                                        listIpsecSaNo.Add(valueParse, valueParse)
                                    End If
                                End If

                                valueParse = CInt(ipsecPolicyInfo.CorrespondencePartAddressNo) - 1
                                If Not listCorrespondencePartAddressNo.ContainsKey(valueParse) Then
                                    listCorrespondencePartAddressNo.Add(valueParse, valueParse)
                                End If

                                valueParse = CInt(ipsecPolicyInfo.ProtocolAssignNo) - 1
                                If Not listProtocolAssignNo.ContainsKey(valueParse) Then
                                    listProtocolAssignNo.Add(valueParse, valueParse)
                                End If

                            End If
                        Next

                        ' Removal goes from the highest index down so lower indexes stay valid:
                        ' with keys 0 and 2, index 2 is removed before 0. The same indexes are
                        ' removed from both objects so they stay aligned for the comparisons
                        ' further down.
                        For i = listIpsecSaNo.Count - 1 To 0 Step -1
                            newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(i))
                            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(i))
                        Next
                        ' Clearing lets the same SortedList collect the unchanged-entry indexes
                        ' later in this block.
                        listIpsecSaNo.Clear()

                        For i = listCorrespondencePartAddressNo.Count - 1 To 0 Step -1
                            newTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listCorrespondencePartAddressNo.Values(i))
                            targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listCorrespondencePartAddressNo.Values(i))
                        Next
                        listCorrespondencePartAddressNo.Clear()

                        For i = listProtocolAssignNo.Count - 1 To 0 Step -1
                            newTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listProtocolAssignNo.Values(i))
                            targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listProtocolAssignNo.Values(i))
                        Next
                        listProtocolAssignNo.Clear()

                    Else
                        newTarget.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    End If

                    ' Enable and the policy list are always left out of this message;
                    ' GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy serializes the policy list
                    ' on its own.
                    newTarget.TcpipGeneral.Ipsec.Enable = Nothing
                    newTarget.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                    ' For an IKE block whose IsEntry is false, the listed algorithm, EffectiveTime
                    ' and Diffie-Hellman fields are cleared. Ike1 also loses NegotiationMode.
                    If newTarget.TcpipGeneral.Ipsec.Ike1 IsNot Nothing Then
                        If Not newTarget.TcpipGeneral.Ipsec.Ike1.IsEntry _
                        Then
                            newTarget.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                        End If
                    End If

                    If newTarget.TcpipGeneral.Ipsec.Ike2 IsNot Nothing Then
                        If Not newTarget.TcpipGeneral.Ipsec.Ike2.IsEntry _
                        Then
                            newTarget.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                            newTarget.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                        End If
                    End If

                    ' Each SA is compared with the old SA at the same index, which relies on the
                    ' alignment kept above and on the old list being at least as long. Unchanged
                    ' SAs are marked for removal, and a changed SA keeps only the fields of its
                    ' key-exchange mode.
                    For i = 0 To newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                        If newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i)) Then
                            listIpsecSaNo.Add(i, i)
                        Else
                            ' A Manual SA drops the automatic key-exchange, ESN, replay, PFS,
                            ' Diffie-Hellman and ESP/AH algorithm fields. Any other KeyExchange
                            ' value drops the IpsecManual block instead.
                            If newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchange = "Manual" Then
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchangeAuth = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Esn = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).ReplayDetection = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).PerfectForwardSecrecy = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman1 = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman2 = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithmInfo = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithm = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithmInfo = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithm = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithm = Nothing
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithmInfo = Nothing
                            Else
                                newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).IpsecManual = Nothing
                            End If
                        End If
                    Next

                    ' Unchanged peer-address and protocol-assignment entries are marked the same
                    ' way. Because i rises, the SortedList keys come out ascending.
                    For i = 0 To newTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        If newTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i)) Then
                            listCorrespondencePartAddressNo.Add(i, i)
                        End If
                    Next

                    For i = 0 To newTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                        If newTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i)) Then
                            listProtocolAssignNo.Add(i, i)
                        End If
                    Next

                    ' Marked entries are removed from the highest index down. SA removals are
                    ' mirrored in targetOld, but the peer-address and protocol-assignment removals
                    ' that follow touch only the new copy.
                    For i = listIpsecSaNo.Count - 1 To 0 Step -1
                        newTarget.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(i))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(i))
                    Next
                    listIpsecSaNo.Clear()

                    For i = listCorrespondencePartAddressNo.Count - 1 To 0 Step -1
                        newTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listCorrespondencePartAddressNo.Values(i))
                    Next
                    listCorrespondencePartAddressNo.Clear()

                    For i = listProtocolAssignNo.Count - 1 To 0 Step -1
                        newTarget.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listProtocolAssignNo.Values(i))
                    Next
                    listProtocolAssignNo.Clear()

                End If

                ' Serialization and LoadXml sit outside the inner Try, so a failure in either
                ' reaches the outer handler and returns Nothing.
                context = CXmlSerializeUtility.GetSerializedXml(newTarget.TcpipGeneral, GetType(DataObjectV65.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                doc.LoadXml(context)
                nsmgr = New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)
                ' Failures while adding ArraySize or renaming are swallowed, and the method
                ' returns context as last assigned. That is the full serialized XML, root
                ' included, if the failure came before the InnerXml step.
                Try
                    ' Each list gets an ArraySize holding the number of matching elements in the
                    ' whole document, inserted as the first child of the first match's parent.
                    ' When matches sit under several parents, only the first parent receives it,
                    ' and the count covers all of them.
                    nodeList = doc.SelectNodes("//AutoConfig")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If
                    nodeList = doc.SelectNodes("//DnsSearchDomain")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If
                    nodeList = doc.SelectNodes("//IkeInfo")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If

                    ' Only DiffieHellmanInfo under Ike2 is counted here; the per-SA Diffie-Hellman
                    ' lists are handled in the loop below.
                    nodeList = doc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If
                    ' loopCountDiffieHellmanList first holds the number of IpsecSaInfo elements,
                    ' which sets how many SAs the loop visits; it stays 0 when there are none.
                    Dim loopCountDiffieHellmanList As Integer = 0
                    nodeList = doc.SelectNodes("//IpsecSaInfo")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        loopCountDiffieHellmanList = nodeList.Count
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If
                    Dim indexIpsecSaInfo As Integer
                    ' XPath positions start at 1, so indexIpsecSaInfo runs from 1 to the SA count.
                    ' The For limit is fixed when the loop starts, so reassigning
                    ' loopCountDiffieHellmanList inside does not change the number of passes. The
                    ' ArraySize inserted above does not shift positions, because IpsecSaInfo[n]
                    ' counts only IpsecSaInfo siblings.
                    For indexIpsecSaInfo = 1 To loopCountDiffieHellmanList
                        nodeList = doc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", indexIpsecSaInfo))
                        If nodeList.Count > 0 Then
                            sibling = nodeList(0).ParentNode
                            eleAttribute = doc.CreateElement("ArraySize")
                            loopCountDiffieHellmanList = nodeList.Count
                            eleAttribute.InnerText = nodeList.Count.ToString()
                            sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                        End If
                    Next
                    nodeList = doc.SelectNodes("//PfsInfo")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If
                    nodeList = doc.SelectNodes("//ProtocolAssignInfo")

                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If

                    nodeList = doc.SelectNodes("//IpsecPolicyInfo")

                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If

                    ' Only the children of TcpipGeneral are kept, so the returned text has no
                    ' single root. The rename then hits every occurrence of the substring in
                    ' opening and closing tags alike: DNSServerList becomes DNSServer, and
                    ' DNSIpv6ServerList becomes DNSIpv6Server.
                    context = doc.SelectSingleNode("//TcpipGeneral").InnerXml
                    context = context.Replace("ServerList", "Server")
                    ' This must run after the rename above; the other way round the ServerList
                    ' wrapper inserted here would be renamed too. The wrapper opens after the
                    ' search domains and closes before </Dns>, and its ArraySize is the count of
                    ' servers.
                    context = context.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(newTarget.TcpipGeneral.Dns Is Nothing, 0, newTarget.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                    context = context.Replace("</Dns>", "</ServerList></Dns>")

                Catch ex As Exception

                End Try
                Return context
            Catch ex As Exception
                Return Nothing
            Finally
                nodeList = Nothing
                sibling = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the TcpipGeneral XML for the IPsec policy list. Before serialization, the listed
        ''' TCP/IP and IPsec sections other than the policy list are set to Nothing in a copy of
        ''' target. Returns Nothing if that pruning, serialization or loading throws.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As String
            Dim context As String
            Dim newTarget As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting
            newTarget = target.Copy()

            Try
                newTarget.TcpipGeneral.Ipv6Enable = Nothing
                newTarget.TcpipGeneral.Ipv6Address = Nothing
                newTarget.TcpipGeneral.Dns = Nothing
                newTarget.TcpipGeneral.Address = Nothing
                newTarget.TcpipGeneral.Ipsec.Ike = Nothing
                newTarget.TcpipGeneral.Ipsec.Ike1 = Nothing
                newTarget.TcpipGeneral.Ipsec.Ike2 = Nothing
                newTarget.TcpipGeneral.Ipsec.IpsecSa = Nothing
                newTarget.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
                newTarget.TcpipGeneral.Ipsec.ProtocolAssign = Nothing

                ' A policy without an entry keeps none of its fields, and an entry whose Action is
                ' not Protect drops IpsecSaNo, mirroring the general builder, which resolves SA
                ' numbers only for Protect policies. Calling Equals on the literal lets a Nothing
                ' Action count as not Protect instead of throwing.
                For Each ipsecPolicyInfo As DataObjectV65.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In newTarget.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                    If Not ipsecPolicyInfo.IsEntry Then
                        ipsecPolicyInfo.Action = Nothing
                        ipsecPolicyInfo.CorrespondencePartAddressNo = Nothing
                        ipsecPolicyInfo.Detection = Nothing
                        ipsecPolicyInfo.IpsecSaNo = Nothing
                        ipsecPolicyInfo.Name = Nothing
                        ipsecPolicyInfo.ProtocolAssignNo = Nothing
                    Else
                        If Not "Protect".Equals(ipsecPolicyInfo.Action) Then

                            ipsecPolicyInfo.IpsecSaNo = Nothing
                        End If
                    End If
                Next
                ' Serialization and loading sit outside the inner Try, so a failure here returns
                ' Nothing.
                context = CXmlSerializeUtility.GetSerializedXml(newTarget.TcpipGeneral, GetType(DataObjectV65.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                context = CXmlSerializeUtility.GetSerializedXml(newTarget.TcpipGeneral, GetType(DataObjectV65.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                Dim doc As XmlDocument = New XmlDocument()
                doc.LoadXml(context)
                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)
                Try
                    Dim nodeList As XmlNodeList = doc.SelectNodes("//IpsecPolicyInfo")

                    ' context is replaced by the inner XML only when at least one IpsecPolicyInfo
                    ' exists. With an empty list, or a swallowed failure, the full serialized XML
                    ' with its TcpipGeneral root is returned.
                    If nodeList.Count > 0 Then
                        Dim sibling As XmlNode = nodeList(0).ParentNode
                        Dim eleAttribute As XmlElement = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                        context = doc.SelectSingleNode("//TcpipGeneral").InnerXml
                    End If

                Catch ex As Exception

                End Try
                Return context
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes the TcpSocket section as it stands, with no pruning, ArraySize or renames,
        ''' and returns Nothing on any exception.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try

                Dim context As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DataObjectV65.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)
                Return context
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the WebService section with CN cleared and an ArraySize on the proxy list,
        ''' followed directly by a second serialized fragment built from the whole target. Returns
        ''' Nothing on any exception.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nodeList As XmlNodeList
            Dim context As String
            Dim doc As XmlDocument = New XmlDocument()
            Dim eleAttribute As XmlElement
            Dim sibling As XmlNode

            Try
                ' This clears CN on a copy, not on the caller's target.
                target = target.Copy()
                target.WebService.WebService.VerificationStrength.CN = Nothing
                context = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(DataObjectV65.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
                doc.LoadXml(context)

                nodeList = doc.SelectNodes("//ProxySettingList/ProxySetting")
                ' ArraySize is added only when at least one ProxySetting exists.
                If nodeList.Count > 0 Then
                    sibling = nodeList(0).ParentNode
                    eleAttribute = doc.CreateElement("ArraySize")
                    eleAttribute.InnerText = nodeList.Count.ToString()
                    sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                End If

                ' doc.InnerXml keeps the section's own root element, unlike the TcpipGeneral and
                ' WindowsNetwork builders, which keep only the root's children.
                context = doc.InnerXml
                context = context + CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV65.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)

                Return context
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the SingleSignOnService section with an ArraySize on the security-context list,
        ''' followed directly by a second serialized fragment built from the whole target. Returns
        ''' Nothing on any exception. Unlike the WebService builder, it edits nothing in target and
        ''' so works on it without copying.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim nodeList As XmlNodeList
            Dim context As String
            Dim doc As XmlDocument = New XmlDocument()
            Dim eleAttribute As XmlElement
            Dim sibling As XmlNode

            Try
                context = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(DataObjectV65.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
                doc.LoadXml(context)

                nodeList = doc.SelectNodes("//SecurityContextList/SecurityContext")
                ' ArraySize is added only when at least one SecurityContext element exists.
                If nodeList.Count > 0 Then
                    sibling = nodeList(0).ParentNode
                    eleAttribute = doc.CreateElement("ArraySize")
                    eleAttribute.InnerText = nodeList.Count.ToString()
                    sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                End If

                ' As in the WebService builder, the section keeps its root element, and the next
                ' fragment is appended as plain text, so the result has more than one top-level
                ' part.
                context = doc.InnerXml
                context = context + CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV65.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)

                Return context
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the children of the WindowsNetwork element with ArraySize added to the SMB
        ''' printer and server lists and some tags renamed; IsPKI also renames NtlmSetting to
        ''' SmbSetting. Serialization sits inside the inner Try, so a failure there returns Nothing.
        ''' A later failure returns context as last assigned, which after a failed LoadXml is the
        ''' raw serialized XML.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPKI As Boolean) As String
            Dim nsmgr As XmlNamespaceManager
            Dim nodeList As XmlNodeList
            Dim context As String
            Dim doc As XmlDocument = New XmlDocument()
            Dim eleAttribute As XmlElement
            Dim sibling As XmlNode

            Try
                Try
                    context = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV65.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                    doc.LoadXml(context)
                    nsmgr = New XmlNamespaceManager(doc.NameTable)
                    nsmgr.AddNamespace("m", MessageNamespace)

                    nodeList = doc.SelectNodes("//SmbPrinter")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If

                    ' This runs before the renames below, so it sees the element names the
                    ' serializer produced; //Server matches only elements named exactly Server.
                    nodeList = doc.SelectNodes("//Server")
                    If nodeList.Count > 0 Then
                        sibling = nodeList(0).ParentNode
                        eleAttribute = doc.CreateElement("ArraySize")
                        eleAttribute.InnerText = nodeList.Count.ToString()
                        sibling.InsertBefore(eleAttribute, sibling.FirstChild)
                    End If

                    context = doc.SelectSingleNode("//WindowsNetwork").InnerXml

                    ' Replace acts on substrings of the raw text, so each rename changes opening
                    ' and closing tags together. It also changes any longer name that contains the
                    ' substring, and the NtlmSetting rename applies only when IsPKI is true.
                    context = context.Replace("WinsServerList", "ServerList")
                    context = context.Replace("SmbServerSetting", "ServerSetting")
                    If IsPKI Then
                        context = context.Replace("NtlmSetting", "SmbSetting")
                    End If

                Catch ex As Exception

                End Try
                Return context
            Catch ex As Exception
                Return Nothing
            Finally
                nodeList = Nothing
                sibling = Nothing
                doc = Nothing
            End Try
        End Function
#End Region

    End Class

End Namespace
