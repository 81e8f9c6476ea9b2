' These methods turn parts of a device network setting object into XML message text. Each one
' serializes one sub-object with CXmlSerializeUtility.GetSerializedXml under the given namespace.
' Most then load the text into an XmlDocument and insert an ArraySize element holding the count of
' a repeated child element as the first child of that element's container; some also take only the
' inner XML of the root and rename tags by plain string replacement. The TcpipGeneral method
' compares a copy of the new setting with an older one and drops unchanged parts, so only
' differences reach the message; it also removes entries from the older setting's lists. A failure
' during serialization returns Nothing, while a failure in the later XML reshaping is swallowed
' and returns messageXml as it stood when the error happened.
Option Strict Off
Namespace Utility
Partial Public Class CMessageUtility


    ''' <summary>
    ''' Builds the TcpipGeneral message holding only what differs from targetOld. Sections and list
    ''' entries equal to the old ones are set to Nothing or removed from targetCopy before
    ''' serialization. Side effect: entries are also removed from targetOld's IPsec SA, PFS and
    ''' protocol lists, so the caller's old object is changed by this call.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
        ByVal MessageNamespace As String, _
        ByVal targetOld As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting _
    ) As String
        Dim result As String
        Dim xmlDoc As New Xml.XmlDocument()
        Dim xmlNamespaceManager As Xml.XmlNamespaceManager
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlElement As Xml.XmlElement
        Dim xmlContainerNode As Xml.XmlNode
        Dim messageXml As String
        Dim ipsecSaDeleteList As Generic.SortedList(Of Integer, Integer)
        Dim pfsDeleteList As Generic.SortedList(Of Integer, Integer)
        Dim protocolDeleteList As Generic.SortedList(Of Integer, Integer)
        Dim ipsecPolicy As DataObjectV62.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo
        Dim index As Integer
        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim i3 As Integer
        Dim i4 As Integer
        Dim i5 As Integer
        Dim i6 As Integer
        Dim i7 As Integer
        Dim targetCopy As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting
        ' All nulling and list removal below works on targetCopy, the result of target.Copy,
        ' rather than on target itself.
        targetCopy = target.Copy
        Dim xmlDoc2 As New Xml.XmlDocument()
        Try
            ' A section equal to its old counterpart is set to Nothing, which also makes the Dns
            ' and Ipsec blocks below skip it. Equals is called on targetCopy's member, so a
            ' section that is already Nothing there throws, and the outer Catch returns Nothing.
            If targetCopy.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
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

            If Not targetCopy.TcpipGeneral.Dns Is Nothing Then
                ' Walks the DNS server list from the last index down, removing servers whose
                ' Priority is empty; going backward keeps the indexes still to visit valid. VB
                ' evaluates the For limit once, so the loop runs the original count of times.
                ' Example: priorities "1","","2" → index 2 kept, index 1 removed, index 0 kept,
                ' leaving 2 servers.
                index = targetCopy.TcpipGeneral.Dns.DNSServerList.Count - 1
                For i = 0 To targetCopy.TcpipGeneral.Dns.DNSServerList.Count - 1
                    If targetCopy.TcpipGeneral.Dns.DNSServerList(index).Priority.Equals("") Then
                        targetCopy.TcpipGeneral.Dns.DNSServerList.RemoveAt(index)
                    End If
                    index -= 1
                Next

                ' Inside a changed Dns section, each sub-setting equal to the old one is still
                ' dropped, so only the changed DNS fields remain.
                If targetCopy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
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
            End If

            If Not targetCopy.TcpipGeneral.Ipsec Is Nothing Then
                ' Used as ordered sets of zero-based list indexes, key and value the same; Values
                ' comes back in ascending key order, so looping over it from the end removes the
                ' highest index first.
                ipsecSaDeleteList = New Generic.SortedList(Of Integer, Integer)
                pfsDeleteList = New Generic.SortedList(Of Integer, Integer)
                protocolDeleteList = New Generic.SortedList(Of Integer, Integer)

                ' Only when the old IPsec was enabled are unchanged IKE blocks dropped and the
                ' entries referenced by the old in-use policies removed.
                If targetOld.TcpipGeneral.Ipsec.IsEnable Then
                    If targetCopy.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                        targetCopy.TcpipGeneral.Ipsec.Ike1 = Nothing
                    End If
                    If targetCopy.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                        targetCopy.TcpipGeneral.Ipsec.Ike2 = Nothing
                    End If

                    ' Collects the SA, PFS and protocol entries that old policies marked as
                    ' entries point to. The same indexes are removed from both targetCopy and
                    ' targetOld, so the two lists stay aligned for the position-by-position
                    ' comparisons further down.
                    For Each ipsecPolicy In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                        If ipsecPolicy.IsEntry Then
                            If ipsecPolicy.Action.Equals("Protect") Then
                                ' Policy numbers are 1-based, so IpsecSaNo "3" gives index 2. Only
                                ' a "Protect" policy names an SA. ContainsKey guards Add, which
                                ' would throw on a key two policies share.
                                index = CInt(ipsecPolicy.IpsecSaNo) - 1
                                If Not ipsecSaDeleteList.ContainsKey(index) Then
                                    ipsecSaDeleteList.Add(index, index)
                                End If
                            End If
                            index = CInt(ipsecPolicy.CorrespondencePartAddressNo) - 1
                            If Not pfsDeleteList.ContainsKey(index) Then
                                pfsDeleteList.Add(index, index)
                            End If
                            index = CInt(ipsecPolicy.ProtocolAssignNo) - 1
                            If Not protocolDeleteList.ContainsKey(index) Then
                                protocolDeleteList.Add(index, index)
                            End If

                        End If
                    Next

                    ' Descending removal: for indexes {0, 2}, index 2 goes first, so removing it
                    ' does not shift index 0.
                    For i1 = (ipsecSaDeleteList.Count - 1) To 0 Step -1
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDeleteList.Values(i1))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDeleteList.Values(i1))
                    Next
                    ipsecSaDeleteList.Clear()

                    For i2 = (pfsDeleteList.Count - 1) To 0 Step -1
                        targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(pfsDeleteList.Values(i2))
                        targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(pfsDeleteList.Values(i2))
                    Next
                    pfsDeleteList.Clear()

                    For i3 = (protocolDeleteList.Count - 1) To 0 Step -1
                        targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(protocolDeleteList.Values(i3))
                        targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(protocolDeleteList.Values(i3))
                    Next
                    protocolDeleteList.Clear()
                Else
                    targetCopy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                End If

                ' Enable and the policy list are cleared on every path, so this message never
                ' carries them. The policy list is what
                ' GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy serializes on its own.
                targetCopy.TcpipGeneral.Ipsec.Enable = Nothing
                targetCopy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                If Not targetCopy.TcpipGeneral.Ipsec.Ike1 Is Nothing Then
                    ' An IKE block that is not marked as an entry keeps its place in targetCopy,
                    ' but its algorithm, lifetime, Diffie-Hellman and, for Ike1, negotiation
                    ' settings are cleared. Ike2 clears DiffieHellman rather than
                    ' DiffieHellmanGroup and has no NegotiationMode step.
                    If Not targetCopy.TcpipGeneral.Ipsec.Ike1.IsEntry Then
                        targetCopy.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                    End If
                End If
                If Not targetCopy.TcpipGeneral.Ipsec.Ike2 Is Nothing Then
                    If Not targetCopy.TcpipGeneral.Ipsec.Ike2.IsEntry Then
                        targetCopy.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                    End If
                End If

                ' Compares SA entries with targetOld by position, so targetOld's list must have at
                ' least as many entries; a shorter one throws and the outer Catch returns Nothing.
                ' Equal entries are queued for removal. A changed "Manual" entry loses its
                ' automatic key-exchange and algorithm fields, and any other changed entry loses
                ' IpsecManual.
                For i4 = 0 To targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                    If targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4)) Then
                        ipsecSaDeleteList.Add(i4, i4)
                        Continue For
                    Else
                        If targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).KeyExchange = "Manual" Then
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).KeyExchangeAuth = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).Esn = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).ReplayDetection = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).PerfectForwardSecrecy = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).DiffieHellman1 = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).DiffieHellman2 = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).EspEncryptionAlgorithmInfo = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).EspEncryptionAlgorithm = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).EspAuthAlgorithmInfo = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).EspAuthAlgorithm = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).AhAuthAlgorithm = Nothing
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).AhAuthAlgorithmInfo = Nothing
                        Else
                            targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i4).IpsecManual = Nothing
                        End If

                    End If
                Next
                ' PFS and protocol entries are compared by position in the same way; only the
                ' equal ones are queued.
                For i5 = 0 To targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                    If targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i5).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i5)) Then
                        pfsDeleteList.Add(i5, i5)
                    End If
                Next
                For i6 = 0 To targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                    If targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i6).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i6)) Then
                        protocolDeleteList.Add(i6, i6)
                    End If
                Next


                ' Unchanged SAs are removed from both lists, while unchanged PFS and protocol
                ' entries are removed from targetCopy only.
                For i1 = (ipsecSaDeleteList.Count - 1) To 0 Step -1
                    targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDeleteList.Values(i1))
                    targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ipsecSaDeleteList.Values(i1))
                Next
                ipsecSaDeleteList.Clear()

                For i2 = (pfsDeleteList.Count - 1) To 0 Step -1
                    targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(pfsDeleteList.Values(i2))
                Next
                pfsDeleteList.Clear()

                For i3 = (protocolDeleteList.Count - 1) To 0 Step -1
                    targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(protocolDeleteList.Values(i3))
                Next
                protocolDeleteList.Clear()

            End If


            ' Serializes only the trimmed TcpipGeneral of the copy. From here on, messageXml
            ' already holds usable text if the inner Try fails.
            messageXml = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
            xmlDoc.LoadXml(messageXml)

            xmlNamespaceManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)
            Try
                ' Each block counts every match in the whole document (// searches all depths) and
                ' inserts ArraySize as the first child of the first match's parent. Example: two
                ' AutoConfig elements give <ArraySize>2</ArraySize> ahead of the first one. If no
                ' element matches, nothing is inserted.
                xmlNodeList = xmlDoc.SelectNodes("//AutoConfig")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                xmlNodeList = xmlDoc.SelectNodes("//DnsSearchDomain")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                xmlNodeList = xmlDoc.SelectNodes("//IkeInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                ' Only DiffieHellmanInfo under Ike2's DiffieHellmanList is counted here; the
                ' per-SA lists are handled below.
                xmlNodeList = xmlDoc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If

                ' x_max is set from the IpsecSaInfo count and drives the per-SA loop; it stays 0,
                ' so the loop is skipped, when there are no SAs.
                Dim x_max As Integer = 0
                xmlNodeList = xmlDoc.SelectNodes("//IpsecSaInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    x_max = xmlNodeList.Count
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                For i7 = 1 To x_max
                    ' XPath positions are 1-based, so IpsecSaInfo[i7] picks the i7-th IpsecSaInfo
                    ' among its siblings, and each SA's own DiffieHellmanList gets its own
                    ' ArraySize. Reassigning x_max inside the loop does not change the iteration
                    ' count, because the For limit is read once.
                    xmlNodeList = xmlDoc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i7))
                    If xmlNodeList.Count > 0 Then
                        xmlContainerNode = xmlNodeList(0).ParentNode
                        xmlElement = xmlDoc.CreateElement("ArraySize")
                        x_max = xmlNodeList.Count
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                    End If
                Next


                xmlNodeList = xmlDoc.SelectNodes("//PfsInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                xmlNodeList = xmlDoc.SelectNodes("//ProtocolAssignInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                xmlNodeList = xmlDoc.SelectNodes("//IpsecPolicyInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If

                ' Keeps only the inner XML of TcpipGeneral, dropping that wrapper element. If the
                ' node is missing, the exception is swallowed and messageXml keeps the full
                ' serialized text from above.
                messageXml = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml

                ' Plain text replacement: every "ServerList" substring becomes "Server". A new
                ' ServerList wrapper is then opened right after </DnsSearchDomainList> with the
                ' DNS server count (0 when Dns was dropped) and closed before </Dns>. The rename
                ' must come first, or the new wrapper would be renamed too. Example: 2 servers
                ' insert <ServerList><ArraySize>2</ArraySize>.
                messageXml = messageXml.Replace("ServerList", "Server")
                messageXml = messageXml.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(targetCopy.TcpipGeneral.Dns Is Nothing, 0, targetCopy.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                messageXml = messageXml.Replace("</Dns>", "</ServerList></Dns>")

            Catch ex As Exception
            End Try
            ' Because the inner Catch is empty, this may be partly reshaped text if a step above
            ' threw.
            result = messageXml
        Catch ex As Exception
            result = Nothing
        Finally
            ' Clears local references on both success and failure before the result is returned.
            xmlNodeList = Nothing
            xmlContainerNode = Nothing
            xmlDoc = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds a TcpipGeneral message that, of the fields this method touches, keeps only the IPsec
    ''' policy list, working on a copy of target.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy( _
            ByVal target As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String, _
            ByVal targetOld As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting _
        ) As String
        Dim result As String
        Dim targetCopy As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting
        targetCopy = target.Copy
        Try

            ' Every other TcpipGeneral and Ipsec section of the copy is set to Nothing, so only
            ' IpsecPolicy, among these, is left filled in.
            targetCopy.TcpipGeneral.Ipv6Enable = Nothing
            targetCopy.TcpipGeneral.Ipv6Address = Nothing
            targetCopy.TcpipGeneral.Dns = Nothing
            targetCopy.TcpipGeneral.Address = Nothing
            targetCopy.TcpipGeneral.Ipsec.Ike = Nothing
            targetCopy.TcpipGeneral.Ipsec.Ike1 = Nothing
            targetCopy.TcpipGeneral.Ipsec.Ike2 = Nothing
            targetCopy.TcpipGeneral.Ipsec.IpsecSa = Nothing
            targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
            targetCopy.TcpipGeneral.Ipsec.ProtocolAssign = Nothing

            ' A policy that is not an entry has all its fields cleared. An entry whose action is
            ' not "Protect" drops only IpsecSaNo. Equals is called on the literal, so a Nothing
            ' Action counts as not "Protect" instead of throwing.
            For Each policy As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In targetCopy.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                If Not policy.IsEntry Then
                    policy.Action = Nothing
                    policy.CorrespondencePartAddressNo = Nothing
                    policy.Detection = Nothing
                    policy.IpsecSaNo = Nothing
                    policy.Name = Nothing
                    policy.ProtocolAssignNo = Nothing
                ElseIf Not "Protect".Equals(policy.Action) Then
                    policy.IpsecSaNo = Nothing
                End If
            Next
            Dim messageXml As String = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
            messageXml = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
            Dim xmlDoc As New Xml.XmlDocument()
            xmlDoc.LoadXml(messageXml)
            Dim xmlNamespaceManager As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)
            Dim xmlNodeList As Xml.XmlNodeList
            Dim xmlContainerNode As Xml.XmlNode
            Dim xmlElement As Xml.XmlElement
            Try
                ' The serialized text is narrowed to TcpipGeneral's inner XML only when at least
                ' one IpsecPolicyInfo exists. With none, the full serialized text, wrapper
                ' included, is returned.
                xmlNodeList = xmlDoc.SelectNodes("//IpsecPolicyInfo")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                    messageXml = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                End If

            Catch ex As Exception
            End Try
            result = messageXml
        Catch ex As Exception
            result = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Serializes TcpSocket as is, with no ArraySize or renaming; any exception returns Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpSocket( _
            ByVal target As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String _
        ) As String
        Dim result As String
        Try
            Dim messageXml As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)
            result = messageXml
        Catch ex As Exception
            result = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the Web service message: the WebService section with a ProxySetting count, then a
    ''' second serialized text appended to it.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WebService( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
        ByVal MessageNamespace As String _
    ) As String
        Dim result As String
        Dim xmlDoc As New Xml.XmlDocument()
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlContainerNode As Xml.XmlNode
        Dim xmlElement As Xml.XmlElement

        Try
            ' This clears CN on a copy, not on the caller's object.
            target = target.Copy
            ' VerificationStrength.CN is cleared before serialization, so it is left out of the
            ' message text.
            target.WebService.WebService.VerificationStrength.CN = Nothing
            Dim messageXml As String = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
            xmlDoc.LoadXml(messageXml)
            'UI No.120_WebシステムファイルとPDFカスタムボックスファイルのフォーマットの不整合---Start
            xmlNodeList = xmlDoc.SelectNodes("//ProxySettingList/ProxySetting")
            'UI No.120_WebシステムファイルとPDFカスタムボックスファイルのフォーマットの不整合---End
            If xmlNodeList.Count > 0 Then
                ' ArraySize goes in as the first child of the list that holds the ProxySetting
                ' elements, and only when at least one exists.
                xmlContainerNode = xmlNodeList(0).ParentNode
                xmlElement = xmlDoc.CreateElement("ArraySize")
                xmlElement.InnerText = xmlNodeList.Count.ToString
                xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
            End If
            ' Unlike the TcpipGeneral method, this uses the document's InnerXml, so the root
            ' wrapper is kept.
            messageXml = xmlDoc.InnerXml
            ' A second GetSerializedXml result, for the whole copied target under the
            ' CWebDavSetting type, is appended directly, so the string holds two serialized texts
            ' one after the other.
            messageXml += CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
            result = messageXml
        Catch ex As Exception
            result = Nothing
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same shape as the Web service method, for the single sign-on section, counting
    ''' SecurityContext entries; target is used without a copy and is not changed here.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_SingleSignOnService( _
    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
    ByVal MessageNamespace As String _
) As String
        Dim result As String
        Dim xmlDoc As New Xml.XmlDocument()
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlContainerNode As Xml.XmlNode
        Dim xmlElement As Xml.XmlElement

        Try
            Dim messageXml As String = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
            xmlDoc.LoadXml(messageXml)

            xmlNodeList = xmlDoc.SelectNodes("//SecurityContextList/SecurityContext")

            ' ArraySize is added only when at least one SecurityContext element exists.
            If xmlNodeList.Count > 0 Then
                xmlContainerNode = xmlNodeList(0).ParentNode
                xmlElement = xmlDoc.CreateElement("ArraySize")
                xmlElement.InnerText = xmlNodeList.Count.ToString
                xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
            End If
            ' InnerXml of the whole document keeps the root wrapper; the second serialization of
            ' target is then appended directly after it.
            messageXml = xmlDoc.InnerXml
            messageXml += CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
            result = messageXml
        Catch ex As Exception
            result = Nothing
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Builds the Windows network message: ArraySize counts for SmbPrinter and Server, the inner
    ''' XML of WindowsNetwork, then tag renames by text replacement. IsPKI only controls whether
    ''' NtlmSetting is renamed to SmbSetting.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WindowsNetwork( _
            ByVal target As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, _
            ByVal MessageNamespace As String, _
            ByVal IsPKI As Boolean _
        ) As String
        Dim result As String
        Dim xmlDoc As New Xml.XmlDocument()
        Dim xmlNamespaceManager As Xml.XmlNamespaceManager
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlElement As Xml.XmlElement
        Dim xmlContainerNode As Xml.XmlNode
        Dim messageXml As String
        Try
            messageXml = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
            xmlDoc.LoadXml(messageXml)
            xmlNamespaceManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespaceManager.AddNamespace("m", MessageNamespace)
            Try
                xmlNodeList = xmlDoc.SelectNodes("//SmbPrinter")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)

                End If
                ' Matches elements named exactly Server anywhere in the document; the query runs
                ' before the renames below, so it sees the serializer's names.
                xmlNodeList = xmlDoc.SelectNodes("//Server")
                If xmlNodeList.Count > 0 Then
                    xmlContainerNode = xmlNodeList(0).ParentNode
                    xmlElement = xmlDoc.CreateElement("ArraySize")
                    xmlElement.InnerText = xmlNodeList.Count.ToString
                    xmlContainerNode.InsertBefore(xmlElement, xmlContainerNode.FirstChild)
                End If
                messageXml = xmlDoc.SelectSingleNode("//WindowsNetwork").InnerXml

                ' Replace works on the raw text, so these renames also hit any matching substring
                ' in element content, not only tag names. "WinsServerList" is replaced before
                ' "ServerList" could be touched by anything else here.
                messageXml = messageXml.Replace("WinsServerList", "ServerList")
                messageXml = messageXml.Replace("SmbServerSetting", "ServerSetting")
                If IsPKI Then
                    messageXml = messageXml.Replace("NtlmSetting", "SmbSetting")
                End If
            Catch ex As Exception
            End Try
            ' Returns the reshaped text, or the full serialized text if the inner block failed
            ' before reassigning messageXml.
            result = messageXml
        Catch ex As Exception
            result = Nothing
        Finally
            xmlNodeList = Nothing
            xmlContainerNode = Nothing
            xmlDoc = Nothing
        End Try
        Return result
    End Function

End Class
End Namespace
