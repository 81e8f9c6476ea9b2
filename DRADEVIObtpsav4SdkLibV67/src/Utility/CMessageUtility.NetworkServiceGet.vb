' Builds XML message text for sections of a device network setting object. Each function
' serializes one section through CXmlSerializeUtility.GetSerializedXml and loads the result into
' an XmlDocument. It then inserts ArraySize elements that count repeated items, and most functions
' then cut the text down or rename tags with plain string replacement. The TCP/IP function first
' compares a copy of the new settings with an old snapshot and sets matching parts to Nothing, so
' only differing parts stay set. Errors in the post-processing step are swallowed and leave the
' text as processed so far. Any exception that reaches a function's outer Catch makes it return
' Nothing.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.BasicDefinition

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Produces the TcpipGeneral message body from a copy of target, with parts equal to targetOld
    ''' cleared first. The IPsec list pruning also removes items from targetOld's own lists, so the
    ''' caller's old snapshot is changed by this call.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
                        , ByVal MessageNamespace As String _
                        , ByVal targetOld As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting) As String

        Dim result As String
        Dim xml As New XmlDocument
        Dim docNscurrent As XmlNamespaceManager
        Dim serializedTcp As String
        Dim nodes As XmlNodeList
        Dim v As XmlElement
        Dim parentNode As XmlNode
        ' All clearing is done on this copy, so target itself is not changed by the comparisons
        ' below.
        Dim targetCopy As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
        Try
            Dim count As Integer
            ' Each comparison calls Equals on the copy's member, so a member that is Nothing
            ' throws here, and the function then returns Nothing from the outer Catch.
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
            '-----Dns
            If targetCopy.TcpipGeneral.Dns IsNot Nothing Then
                ' Walks the DNS server list from the last index to the first so that RemoveAt
                ' never shifts an entry not yet visited. With priorities "1", "", "2", count goes
                ' 2, 1, 0, only index 1 is removed, and two servers remain.
                count = targetCopy.TcpipGeneral.Dns.DNSServerList.Count - 1
                For i As Integer = 0 To targetCopy.TcpipGeneral.Dns.DNSServerList.Count - 1
                    If targetCopy.TcpipGeneral.Dns.DNSServerList(count).Priority.Equals("") Then
                        targetCopy.TcpipGeneral.Dns.DNSServerList.RemoveAt(count)
                    End If
                    count -= 1
                Next

                'PN512
                If targetCopy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                    targetCopy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                End If
                'PN504
                If targetCopy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                    targetCopy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                End If
                'PN514
                If targetCopy.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                    targetCopy.TcpipGeneral.Dns.Llmnr = Nothing
                End If
                'PN512
                If targetCopy.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                    targetCopy.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                End If
            End If
            'Ipsec
            If targetCopy.TcpipGeneral.Ipsec IsNot Nothing Then

                ' These sorted lists serve as ordered, duplicate-free index sets. Keys ascend, so
                ' reading Values from the end removes the highest index first.
                Dim cntProtect As New SortedList(Of Integer, Integer)
                Dim cntPeer As New SortedList(Of Integer, Integer)
                Dim cntProtocol As New SortedList(Of Integer, Integer)

                ' The policy-referenced items are pruned only when the old IPsec setting was
                ' enabled. Otherwise the copy's policy is simply dropped.
                If targetOld.TcpipGeneral.Ipsec.IsEnable = True Then
                    'Ike1
                    If targetCopy.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                        targetCopy.TcpipGeneral.Ipsec.Ike1 = Nothing
                    End If
                    'Ike2
                    If targetCopy.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                        targetCopy.TcpipGeneral.Ipsec.Ike2 = Nothing
                    End If

                    'IpsecSa
                    For Each itemInfo As DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                        ' Only policies marked as entries contribute. The stored numbers are
                        ' 1-based, so IpsecSaNo "3" becomes index 2, and CInt throws on a
                        ' non-numeric value. Two policies that name the same SA add index 2 only
                        ' once.
                        If itemInfo.IsEntry = True Then
                            If itemInfo.Action.Equals("Protect") = True Then
                                Dim idx As Integer = CInt(itemInfo.IpsecSaNo) - 1
                                If cntProtect.ContainsKey(idx) = False Then
                                    cntProtect.Add(idx, idx)
                                End If
                            End If

                            Dim idx2 As Integer = CInt(itemInfo.CorrespondencePartAddressNo) - 1
                            If cntPeer.ContainsKey(idx2) = False Then
                                cntPeer.Add(idx2, idx2)
                            End If

                            Dim idx3 As Integer = CInt(itemInfo.ProtocolAssignNo) - 1
                            If cntProtocol.ContainsKey(idx3) = False Then
                                cntProtocol.Add(idx3, idx3)
                            End If
                        End If
                    Next

                    ' The SA, peer and protocol items referenced by old policies are removed from
                    ' the copy and from targetOld at the same positions, which keeps the two lists
                    ' aligned for the index-by-index comparisons further down.
                    For i As Integer = cntProtect.Count - 1 To 0 Step -1
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cntProtect.Values(i))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cntProtect.Values(i))
                    Next
                    cntProtect.Clear()

                    For i As Integer = cntPeer.Count - 1 To 0 Step -1
                        targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(cntPeer.Values(i))
                        targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(cntPeer.Values(i))
                    Next
                    cntPeer.Clear()

                    For i As Integer = cntProtocol.Count - 1 To 0 Step -1
                        targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(cntProtocol.Values(i))
                        targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(cntProtocol.Values(i))
                    Next
                    cntProtocol.Clear()
                Else
                    targetCopy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                End If
                ' Enable and IpsecPolicy are cleared on every path. The policy list is sent
                ' through GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy instead.
                targetCopy.TcpipGeneral.Ipsec.Enable = Nothing
                targetCopy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                ' When an IKE block is present but not marked as an entry, its algorithm and
                ' timing fields are cleared and only the remaining fields stay set.
                If targetCopy.TcpipGeneral.Ipsec.Ike1 IsNot Nothing Then
                    If targetCopy.TcpipGeneral.Ipsec.Ike1.IsEntry = False Then
                        targetCopy.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                    End If
                End If
                If targetCopy.TcpipGeneral.Ipsec.Ike2 IsNot Nothing Then
                    If targetCopy.TcpipGeneral.Ipsec.Ike2.IsEntry = False Then
                        targetCopy.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                        targetCopy.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                    End If
                End If

                'IpsecSaInfo
                For i As Integer = 0 To targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                    ' Compares each SA with the old SA at the same index, so the old list must be
                    ' at least as long as the copy's list. Equal SAs are marked for removal and
                    ' skip the field clearing.
                    If targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i)) Then
                        cntProtect.Add(i, i)
                        Continue For
                    End If

                    ' A "Manual" key exchange keeps only the manual block and drops every
                    ' automatic-negotiation field. Any other value drops the manual block instead.
                    If targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchange = "Manual" Then
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchangeAuth = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Esn = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).ReplayDetection = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).PerfectForwardSecrecy = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman1 = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman2 = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithm = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithmInfo = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithm = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithm = Nothing
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithmInfo = Nothing
                    Else
                        targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).IpsecManual = Nothing
                    End If
                Next

                'PfsInfo
                For i As Integer = 0 To targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                    ' Peer and protocol entries equal to their old counterparts are marked here.
                    ' Unlike the SAs, they are removed later from the copy only.
                    If targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i)) Then
                        cntPeer.Add(i, i)
                    End If
                Next

                For i As Integer = 0 To targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                    If targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i)) Then
                        cntProtocol.Add(i, i)
                    End If
                Next


                ' Removal runs from the highest marked index down, so earlier indices stay valid.
                ' With marks 0 and 2 in a list of 3, index 2 goes first and then index 0, leaving
                ' the original item 1.
                For i As Integer = cntProtect.Count - 1 To 0 Step -1
                    targetCopy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cntProtect.Values(i))
                    targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cntProtect.Values(i))
                Next
                cntProtect.Clear()


                For i As Integer = cntPeer.Count - 1 To 0 Step -1
                    targetCopy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(cntPeer.Values(i))
                Next
                cntPeer.Clear()


                For i As Integer = cntProtocol.Count - 1 To 0 Step -1
                    targetCopy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(cntProtocol.Values(i))
                Next
                cntProtocol.Clear()


            End If
            ' Serializes only the TcpipGeneral part of the pruned copy, with the caller's message
            ' namespace.
            serializedTcp = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral _
                                                                            , GetType(DataObjectV67.Device.AdminSetting.Network.CTcpipGeneral) _
                                                                            , MessageNamespace)
            xml.LoadXml(serializedTcp)

            ' The "m" prefix is registered on this manager, but the XPath queries below use
            ' unprefixed names.
            docNscurrent = New XmlNamespaceManager(xml.NameTable)
            docNscurrent.AddNamespace("m", MessageNamespace)
            ' Each block below counts every match in the whole document and inserts that count as
            ' an ArraySize element. It goes in as the first child of the parent of the first match
            ' only. Errors here are caught and ignored, so serializedTcp keeps the text produced
            ' up to that point.
            Try
                nodes = xml.SelectNodes("//AutoConfig")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                nodes = xml.SelectNodes("//DnsSearchDomain")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                nodes = xml.SelectNodes("//IkeInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                nodes = xml.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If
                ' count is reset so that, when no IpsecSaInfo exists, the loop below runs zero
                ' times.
                count = 0
                nodes = xml.SelectNodes("//IpsecSaInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    count = nodes.Count
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                ' The XPath [i] predicate is 1-based, matching the loop's range. The For upper
                ' bound is evaluated once at the start, so the reassignment of count inside the
                ' loop does not change the number of passes.
                For i As Integer = 1 To count
                    nodes = xml.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i))
                    If nodes.Count > 0 Then
                        parentNode = nodes(0).ParentNode
                        v = xml.CreateElement("ArraySize")
                        count = nodes.Count
                        v.InnerText = nodes.Count.ToString
                        parentNode.InsertBefore(v, parentNode.FirstChild)
                    End If
                Next


                nodes = xml.SelectNodes("//PfsInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                nodes = xml.SelectNodes("//ProtocolAssignInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                nodes = xml.SelectNodes("//IpsecPolicyInfo")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If
                ' InnerXml drops the TcpipGeneral wrapper, so the caller receives only its child
                ' elements.
                serializedTcp = xml.SelectSingleNode("//TcpipGeneral").InnerXml
                ' This is a plain substring replacement over the whole text. It renames every tag
                ' containing ServerList, so for example DNSServerList becomes DNSServer and
                ' DNSIpv6ServerList becomes DNSIpv6Server.
                serializedTcp = serializedTcp.Replace("ServerList", "Server")
                ' Everything after DnsSearchDomainList up to the end of Dns is wrapped in one
                ' ServerList. Its ArraySize is the number of servers.
                serializedTcp = serializedTcp.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(targetCopy.TcpipGeneral.Dns Is Nothing, 0, targetCopy.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                ' This closes the ServerList opened in the previous step. Both replacements have
                ' to happen for the text to stay well formed.
                serializedTcp = serializedTcp.Replace("</Dns>", "</ServerList></Dns>")
            Catch ex As Exception
            End Try

            ' If the inner Try failed, this is the raw or partly transformed serialized text, not
            ' Nothing.
            result = serializedTcp
            Return result
        Catch ex As Exception
            ' Reached on failures before or during serialization, such as Nothing members,
            ' out-of-range indices or non-numeric policy numbers.
            Return Nothing
        Finally
            nodes = Nothing
            parentNode = Nothing
            xml = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Produces a message body carrying only the IPsec policy list. Everything else in TcpipGeneral
    ''' and Ipsec is cleared on a copy of target, and targetOld is not read.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
                        , ByVal MessageNamespace As String _
                        , ByVal targetOld As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting) As String

        Dim result As String
        Dim targetCopy As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
        Try
            ' These members are set to Nothing so the serialized text keeps mostly the policy list
            ' and any Ipsec members not cleared here.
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
            ' Policies not marked as entries keep only their remaining fields. For entries,
            ' IpsecSaNo is kept only when Action is "Protect". Calling Equals on the literal means
            ' an Action of Nothing compares False, and its IpsecSaNo is then cleared.
            For Each info As DataObjectV67.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In targetCopy.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                If info.IsEntry = False Then
                    info.Action = Nothing
                    info.CorrespondencePartAddressNo = Nothing
                    info.Detection = Nothing
                    info.IpsecSaNo = Nothing
                    info.Name = Nothing
                    info.ProtocolAssignNo = Nothing
                Else
                    If "Protect".Equals(info.Action) = False Then
                        info.IpsecSaNo = Nothing
                    End If
                End If
            Next
            Dim serializedTcp As String = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral _
                         , GetType(DataObjectV67.Device.AdminSetting.Network.CTcpipGeneral) _
                         , MessageNamespace)

            ' Both calls serialize the same object with the same arguments, and this second result
            ' is the one used.
            serializedTcp = CXmlSerializeUtility.GetSerializedXml(targetCopy.TcpipGeneral _
                                         , GetType(DataObjectV67.Device.AdminSetting.Network.CTcpipGeneral) _
                                         , MessageNamespace)

            Dim xml As New XmlDocument
            xml.LoadXml(serializedTcp)

            Dim docNscurrent As New XmlNamespaceManager(xml.NameTable)
            docNscurrent.AddNamespace("m", MessageNamespace)

            Try
                Dim nodes As XmlNodeList

                ' ArraySize is added only when at least one IpsecPolicyInfo exists. Only in that
                ' case is the TcpipGeneral wrapper stripped.
                nodes = xml.SelectNodes("//IpsecPolicyInfo")
                If nodes.Count > 0 Then
                    Dim parentNode As XmlNode = nodes(0).ParentNode
                    Dim v As XmlElement = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                    ' When no policy elements are found, this line is skipped and the full
                    ' serialized text, root element included, is returned unchanged.
                    serializedTcp = xml.SelectSingleNode("//TcpipGeneral").InnerXml
                End If
            Catch ex As Exception
            End Try

            result = serializedTcp
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Serializes the TcpSocket section as is, with no array counts or renaming. Any exception
    ''' yields Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
                        , ByVal MessageNamespace As String) As String

        Dim result As String
        Try
            Dim serializedTcpSocket As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket _
                                , GetType(DataObjectV67.Device.AdminSetting.Network.CTcpSocket) _
                                , MessageNamespace)

            result = serializedTcpSocket
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Produces the web service section followed by a second serialized fragment of the copied
    ''' target, joined by plain string concatenation.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
                                    , ByVal MessageNamespace As String) As String

        Dim result As String
        Dim xml As New XmlDocument
        Try

            ' This clears CN on a copy, not on the caller's target.
            target = target.Copy()
            ' Throws if WebService, its nested WebService or VerificationStrength is Nothing,
            ' which makes the function return Nothing.
            target.WebService.WebService.VerificationStrength.CN =
                Nothing

            Dim serializedWebService As String = CXmlSerializeUtility.GetSerializedXml(target.WebService _
                                                        , GetType(DataObjectV67.Device.AdminSetting.Network.CWebServiceSetting) _
                                                        , MessageNamespace)

            ' The serialized text must be well-formed XML for LoadXml to succeed. A parse failure
            ' is caught by the outer Catch.
            xml.LoadXml(serializedWebService)

            ' ArraySize is added only when at least one ProxySetting exists.
            Dim nodes As XmlNodeList = xml.SelectNodes("//ProxySettingList/ProxySetting")
            If nodes.Count > 0 Then
                Dim parentNode As XmlNode = nodes(0).ParentNode
                Dim v As XmlElement = xml.CreateElement("ArraySize")
                v.InnerText = nodes.Count.ToString

                parentNode.InsertBefore(v, parentNode.FirstChild)
            End If

            ' xml.InnerXml is the whole document, so the root element is kept here, unlike the
            ' TCP/IP and Windows network functions.
            serializedWebService = xml.InnerXml

            ' The two fragments are concatenated with no common parent element between them.
            serializedWebService = serializedWebService & CXmlSerializeUtility.GetSerializedXml(target _
                                                        , GetType(DataObjectV67.Device.AdminSetting.Network.CWebDavSetting) _
                                                       , MessageNamespace)

            result = serializedWebService
            Return result

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Serializes the single sign-on section, inserts an ArraySize for its security contexts, and
    ''' appends a second serialization that uses the same type argument but passes the whole target.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
                                    , ByVal MessageNamespace As String) As String

        Dim result As String
        Dim xml As New XmlDocument
        Try
            Dim nodes As XmlNodeList
            Dim parentNode As XmlNode
            Dim v As XmlElement

            Dim serializedSingleSignOnService As String = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService _
                                                        , GetType(DataObjectV67.Device.AdminSetting.Network.CSingleSignOnService) _
                                                        , MessageNamespace)

            xml.LoadXml(serializedSingleSignOnService)

            ' Only SecurityContext elements that sit directly under a SecurityContextList are
            ' counted.
            nodes = xml.SelectNodes("//SecurityContextList/SecurityContext")
            ' ArraySize is added only when at least one SecurityContext element exists.
            If nodes.Count > 0 Then
                parentNode = nodes(0).ParentNode
                v = xml.CreateElement("ArraySize")
                v.InnerText = nodes.Count.ToString

                parentNode.InsertBefore(v, parentNode.FirstChild)
            End If

            ' The full document text is kept, including the root element, before the second
            ' fragment is appended.
            serializedSingleSignOnService = xml.InnerXml

            serializedSingleSignOnService = serializedSingleSignOnService & CXmlSerializeUtility.GetSerializedXml(target _
                                                        , GetType(DataObjectV67.Device.AdminSetting.Network.CSingleSignOnService) _
                                                      , MessageNamespace)

            result = serializedSingleSignOnService
            Return result
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Produces the Windows network section with array counts, stripped of its WindowsNetwork
    ''' wrapper and with renamed tags. When IsPKI is True, the NTLM setting tag is also renamed.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
                                    , ByVal MessageNamespace As String _
                                    , ByVal IsPKI As Boolean) As String

        Dim result As String
        Dim nodes As XmlNodeList
        Dim xml As New XmlDocument
        Dim v As XmlElement
        Dim parentNode As XmlNode
        Try
            Dim serializedWindowNetwork As String = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork _
                                                        , GetType(DataObjectV67.Device.AdminSetting.Network.CWindowsNetwork) _
                                                        , MessageNamespace)


            xml.LoadXml(serializedWindowNetwork)

            'Namespace
            Dim docNscurrent As New XmlNamespaceManager(xml.NameTable)
            docNscurrent.AddNamespace("m", MessageNamespace)

            Try

                ' ArraySize counts are inserted before any renaming, so the XPath queries still
                ' see the serialized element names.
                nodes = xml.SelectNodes("//SmbPrinter")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                ' "//Server" matches only elements named exactly Server anywhere in the section.
                ' The count goes under the parent of the first match.
                nodes = xml.SelectNodes("//Server")
                If nodes.Count > 0 Then
                    parentNode = nodes(0).ParentNode
                    v = xml.CreateElement("ArraySize")
                    v.InnerText = nodes.Count.ToString
                    parentNode.InsertBefore(v, parentNode.FirstChild)
                End If

                ' Throws if no WindowsNetwork element exists. The inner Catch then leaves the full
                ' serialized text in place.
                serializedWindowNetwork = xml.SelectSingleNode("//WindowsNetwork").InnerXml
                ' These are substring replacements that touch both opening and closing tags. For
                ' example, WinsServerList becomes ServerList and SmbServerSetting becomes
                ' ServerSetting.
                serializedWindowNetwork = serializedWindowNetwork.Replace("WinsServerList", "ServerList")
                serializedWindowNetwork = serializedWindowNetwork.Replace("SmbServerSetting", "ServerSetting")
                'Pki
                If IsPKI = True Then
                    ' This replacement runs only when IsPKI is True, and it renames every tag
                    ' containing NtlmSetting to SmbSetting.
                    serializedWindowNetwork = serializedWindowNetwork.Replace("NtlmSetting", "SmbSetting")
                End If


            Catch ex As Exception
            End Try

            ' The result may be the raw serialized text if any step inside the inner Try failed.
            result = serializedWindowNetwork
            Return result
        Catch ex As Exception
            ' Reached when serialization or LoadXml throws, so no partial text is returned in that
            ' case.
            Return Nothing
        Finally
            nodes = Nothing
            parentNode = Nothing
            xml = Nothing
        End Try
    End Function

End Class
End Namespace
