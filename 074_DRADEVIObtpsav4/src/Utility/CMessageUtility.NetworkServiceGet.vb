' Turns sections of a device network setting into XML fragments, with one shared function per
' section. The RawPort, Snmp and TcpipGeneral builders follow the same steps. They copy target and
' blank members that should not go out. They serialize the section with
' CXmlSerializeUtility.GetSerializedXml and reload the text into an XmlDocument. They insert an
' ArraySize element holding the count of each repeated element ahead of its siblings, then keep
' only the root's inner XML. The Slp and Smime builders stop after serialization and keep the
' root; the TcpipGeneral builder also drops the parts it finds equal to a previous setting, so
' mainly differences are written.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports System.Xml

Namespace Utility

    Partial Public Class CMessageUtility


        ''' <summary>
        ''' Builds the RawPort fragment without PrintSetting data and with PortInfoList tags renamed
        ''' to PortInfo. Example: two port entries serialize as two PortInfoList elements; the
        ''' result holds &lt;ArraySize&gt;2&lt;/ArraySize&gt; ahead of two PortInfo elements inside
        ''' their shared parent, with the RawPort root removed.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_RawPort(target As CDeviceNetworkSetting, _
                                       ByVal MessageNamespace As String) As String


            Dim result As String

            Dim xmlDocument As New XmlDocument
            Dim CloneSetting As CDeviceNetworkSetting
            ' Later changes are made on this copy rather than on target; Copy runs before the Try,
            ' so an exception here reaches the caller instead of producing Nothing.
            CloneSetting = target.Copy

            Dim xmlElement As XmlElement, xmlNode As XmlNode
            Dim xmlNamespaceManager As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            Try

                ' Clearing PrintSetting on every port before serializing means none of the
                ' original print setting values are handed to the serializer.
                For i As Integer = 0 To CloneSetting.RawPort.PortSettingList.Count - 1
                    CloneSetting.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                ' The serializer output carries a RawPort root element; it is reloaded as a DOM
                ' only so the count element can be inserted.
                result = CXmlSerializeUtility.GetSerializedXml(CloneSetting.RawPort, GetType(Network.CRawPort), MessageNamespace)
                xmlDocument.LoadXml(result)

                xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
                xmlNamespaceManager.AddNamespace("m", MessageNamespace)

                Try

                    ' The '//' query counts PortInfoList elements anywhere in the document, and
                    ' the ArraySize element goes in as the first child of the first match's
                    ' parent, so a reader sees the count before the items. With no match nothing
                    ' is inserted.
                    xmlNodeList = xmlDocument.SelectNodes("//PortInfoList")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' remove root node to write in database
                    result = xmlDocument.SelectSingleNode("//RawPort").InnerXml

                Catch ex As Exception
                End Try

                ' If anything in the inner block threw, it was swallowed and result still holds
                ' the whole serialized text, root included, and this rename still runs on it.
                ' Replace works on raw text, so it renames opening and closing tags alike, and any
                ' other name containing PortInfoList.
                result = result.Replace("PortInfoList", "PortInfo")

                Return result

            Catch ex As Exception
                ' Failures in serialization or parsing return Nothing rather than a partial
                ' string, so callers must test for Nothing.
                Return Nothing
            Finally
                ' dispose

                xmlNodeList = Nothing
                xmlNode = Nothing
                xmlDocument = Nothing
                CloneSetting = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Serializes the Slp section as it stands, root element kept, with no copying, trimming or
        ''' ArraySize insertion; any exception yields Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Slp(target As CDeviceNetworkSetting, _
                                           ByVal MessageNamespace As String) As String

            Try
                Dim xml As String
                xml = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(Network.CSlp), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try

        End Function
        ''' <summary>
        ''' Serializes the Smime section of a copy of target after clearing VerificationStrength.CN
        ''' on that copy; the root element is kept and no ArraySize is added.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Smime(target As CDeviceNetworkSetting, _
                                         ByVal MessageNamespace As String, _
                                         ByVal IsPkiMode As Boolean) As String

            Try
                Dim tmpTargetCopy As CDeviceNetworkSetting = target.Copy
                ' Copy is taken inside the Try here, so an exception from Copy also yields
                ' Nothing, unlike the RawPort and Snmp builders.
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                Dim xml As String
                xml = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(Network.CSmimeSetting), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try

        End Function
        ''' <summary>
        ''' Builds the Snmp fragment: in high security mode the SNMPv1/v2 switch is dropped,
        ''' passwords whose enable flag is False are dropped, Community and User elements get
        ''' ArraySize counts, and the Snmp root is stripped.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Snmp(target As CDeviceNetworkSetting, _
                                        ByVal MessageNamespace As String, _
                                        ByVal IsSecurityHigh As Boolean) As String

            Dim result As String

            Dim xmlDocument As New XmlDocument
            Dim CloneSetting As CDeviceNetworkSetting
            CloneSetting = target.Copy

            Dim xmlElement As XmlElement, xmlNode As XmlNode
            Dim xmlNamespaceManager As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            Try
                ' Only when IsSecurityHigh is True is the v1/v2 enable value cleared; otherwise it
                ' is serialized as held.
                If IsSecurityHigh = True Then
                    CloneSetting.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' Each user and each password is judged on its own: a user with auth enabled but
                ' privacy disabled keeps AuthPassword and loses PrivacyPassword. The blanking is
                ' on the copy, before serialization, so the disabled password values are not
                ' handed to the serializer.
                For i As Integer = 0 To CloneSetting.Snmp.UserList.Count - 1
                    With CloneSetting.Snmp.UserList(i)
                        If .IsEnableAuthPassword = False Then
                            .AuthPassword = Nothing
                        End If
                        If .IsEnablePrivacyPassword = False Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next

                result = CXmlSerializeUtility.GetSerializedXml(CloneSetting.Snmp, GetType(Network.CSnmp), MessageNamespace)
                xmlDocument.LoadXml(result)

                xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
                xmlNamespaceManager.AddNamespace("m", MessageNamespace)

                Try

                    ' Community and User are counted separately over the whole document, each
                    ' count placed as the first child of the parent of that name's first element.
                    ' Example: two communities and three users give ArraySize 2 and ArraySize 3 in
                    ' their own parents.
                    xmlNodeList = xmlDocument.SelectNodes("//Community")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    xmlNodeList = xmlDocument.SelectNodes("//User")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' Keeps only the content of the Snmp root. If any step in this inner block
                    ' throws, the exception is swallowed and result keeps the full serialized text
                    ' with its root.
                    result = xmlDocument.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception
                End Try

                Return result

            Catch ex As Exception
                Return Nothing
            Finally
                ' dispose

                xmlNodeList = Nothing
                xmlNode = Nothing
                xmlDocument = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Builds the TcpipGeneral fragment as a difference against targetOld. Parts equal to the
        ''' old setting are set to Nothing, IPsec sub-lists are trimmed, repeated elements get
        ''' ArraySize counts, and the DNS server list is rewrapped by text replacement. The call
        ''' also removes entries from targetOld's IPsec lists, so the caller's previous setting is
        ''' changed. Where a new part differs, the matching old part is dereferenced and must exist,
        ''' or the outer catch returns Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(target As CDeviceNetworkSetting, _
                               ByVal MessageNamespace As String, _
                               targetOld As CDeviceNetworkSetting) As String


            Dim result As String

            Dim xmlDocument As New XmlDocument
            Dim CloneSetting As CDeviceNetworkSetting
            CloneSetting = target.Copy

            Dim xmlDocumentOld As New XmlDocument
            Dim xmlElement As XmlElement, xmlNode As XmlNode
            Dim xmlNamespaceManager As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            Try

                '20140218:Add Start.for CL-0196
                If CloneSetting.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) = True Then
                    ' An unchanged section is set to Nothing on the copy so there is nothing for
                    ' the serializer to write for it; only sections differing from targetOld keep
                    ' their data.
                    CloneSetting.TcpipGeneral.Ipsec = Nothing
                End If
                If CloneSetting.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    CloneSetting.TcpipGeneral.Ipv6Address = Nothing
                End If

                If CloneSetting.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) = True Then
                    CloneSetting.TcpipGeneral.Dns = Nothing
                End If
                If CloneSetting.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) = True Then
                    CloneSetting.TcpipGeneral.Address = Nothing
                End If

                If CloneSetting.TcpipGeneral.Dns IsNot Nothing Then
                    Dim i, j As Integer
                    j = 0
                    ' Removes DNS servers with an empty Priority, walking i from the last index
                    ' down while j only counts passes. The pass count is fixed when the loop
                    ' starts, and going backwards keeps the indexes still to visit valid after
                    ' RemoveAt. Example: priorities "1", "", "2" visit i = 2, 1, 0, remove index 1
                    ' and leave two servers.
                    i = CloneSetting.TcpipGeneral.Dns.DNSServerList.Count - 1
                    For j = 0 To CloneSetting.TcpipGeneral.Dns.DNSServerList.Count - 1
                        If CloneSetting.TcpipGeneral.Dns.DNSServerList(i).Priority.Equals("") Then
                            CloneSetting.TcpipGeneral.Dns.DNSServerList.RemoveAt(i)
                        End If
                        i = i - 1
                    Next

                    ' Inside a changed Dns section, sub-parts equal to the old ones are cleared
                    ' too; targetOld.TcpipGeneral.Dns is dereferenced here.
                    If CloneSetting.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        CloneSetting.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If
                    If CloneSetting.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        CloneSetting.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If
                    If CloneSetting.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        CloneSetting.TcpipGeneral.Dns.Llmnr = Nothing
                    End If
                    If CloneSetting.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        CloneSetting.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If


                End If
                '20140218:Add End

                ' TRIM DATA: remove unused child node for security parameter

                If CloneSetting.TcpipGeneral.Ipsec IsNot Nothing Then
                    ' These sorted lists collect zero-based indexes into IpsecSaInfoList,
                    ' PfsInfoList and ProtocolAssignList. Key and value are the same, so repeats
                    ' are skipped and Values come back in ascending order for back-to-front
                    ' removal.
                    Dim cb_Ipsec1 As New SortedList(Of Integer, Integer), cb_Ipsec2 As New SortedList(Of Integer, Integer), cb_Ipsec3 As New SortedList(Of Integer, Integer)
                    Dim i_Ipsec As Integer


                    ' The branch is chosen by the old setting's enable flag, not the new one.
                    If targetOld.TcpipGeneral.Ipsec.IsEnable = True Then

                        ' TRIM DATA: remove unused child node for security parameter


                        If CloneSetting.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                            ' Each IKE phase is dropped only when it equals the old one.
                            CloneSetting.TcpipGeneral.Ipsec.Ike1 = Nothing
                        End If

                        If CloneSetting.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                            CloneSetting.TcpipGeneral.Ipsec.Ike2 = Nothing
                        End If

                        ' Walks the old policies and, for each entry in use, turns its one-based
                        ' numbers into zero-based indexes. The SA number is recorded only for
                        ' Protect actions; the correspondent address and protocol assignment
                        ' numbers are recorded for every entry. Example: two Protect policies with
                        ' IpsecSaNo "2" and "4" record indexes 1 and 3. A non-numeric number makes
                        ' CInt throw, which ends in the outer catch.
                        For Each IpsecPolicyInfo As Network.Parameter.CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                            If IpsecPolicyInfo.IsEntry = True Then
                                If IpsecPolicyInfo.Action.Equals("Protect") Then
                                    i_Ipsec = CInt(IpsecPolicyInfo.IpsecSaNo) - 1
                                    If cb_Ipsec1.ContainsKey(i_Ipsec) = False Then
                                        cb_Ipsec1.Add(i_Ipsec, i_Ipsec)
                                    End If
                                End If
                                i_Ipsec = CInt(IpsecPolicyInfo.CorrespondencePartAddressNo) - 1
                                If cb_Ipsec2.ContainsKey(i_Ipsec) = False Then
                                    cb_Ipsec2.Add(i_Ipsec, i_Ipsec)
                                End If
                                i_Ipsec = CInt(IpsecPolicyInfo.ProtocolAssignNo) - 1
                                If cb_Ipsec3.ContainsKey(i_Ipsec) = False Then
                                    cb_Ipsec3.Add(i_Ipsec, i_Ipsec)
                                End If
                            End If

                        Next

                        ' remove
                        For i As Integer = cb_Ipsec1.Count - 1 To 0 Step -1
                            ' Removal runs from the highest recorded index to the lowest so lower
                            ' indexes stay valid; with indexes 1 and 3, index 3 goes first. The
                            ' same index leaves both the copy and targetOld, keeping the two lists
                            ' aligned for the position-by-position comparisons below.
                            CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cb_Ipsec1.Values(i))
                            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cb_Ipsec1.Values(i))
                        Next
                        ' Clearing lets the same list collect indexes again in the second pass.
                        cb_Ipsec1.Clear()

                        For i As Integer = cb_Ipsec2.Count - 1 To 0 Step -1
                            CloneSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(cb_Ipsec2.Values(i))
                            targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(cb_Ipsec2.Values(i))
                        Next
                        cb_Ipsec2.Clear()

                        For i As Integer = cb_Ipsec3.Count - 1 To 0 Step -1
                            CloneSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(cb_Ipsec3.Values(i))
                            targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(cb_Ipsec3.Values(i))
                        Next
                        cb_Ipsec3.Clear()

                    Else
                        CloneSetting.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    End If

                    ' always remove
                    CloneSetting.TcpipGeneral.Ipsec.Enable = Nothing
                    ' Enable and IpsecPolicy are cleared whichever branch ran, so neither value is
                    ' passed to the serializer once the Ipsec section survives.
                    CloneSetting.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                    If CloneSetting.TcpipGeneral.Ipsec.Ike1 IsNot Nothing Then
                        ' An IKE phase whose IsEntry is False loses its algorithm, lifetime and
                        ' Diffie-Hellman values, and for phase 1 its negotiation mode.
                        If CloneSetting.TcpipGeneral.Ipsec.Ike1.IsEntry = False Then
                            CloneSetting.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                        End If
                    End If

                    If CloneSetting.TcpipGeneral.Ipsec.Ike2 IsNot Nothing Then
                        If CloneSetting.TcpipGeneral.Ipsec.Ike2.IsEntry = False Then
                            CloneSetting.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                            CloneSetting.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                        End If
                    End If

                    ' Compares each SA with the old SA at the same index, so the old list must be
                    ' at least as long as the new one or the indexer throws and the outer catch
                    ' returns Nothing. Unchanged SAs are marked for removal. A changed SA keeps
                    ' only the members for its key exchange: Manual drops the automatic-keying
                    ' fields, while any other value drops IpsecManual.
                    For i As Integer = 0 To CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                        If CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i)) = True Then
                            cb_Ipsec1.Add(i, i)
                        Else
                            If CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchange = "Manual" Then
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchangeAuth = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Esn = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).ReplayDetection = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).PerfectForwardSecrecy = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman1 = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman2 = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithmInfo = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithm = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithmInfo = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithm = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithm = Nothing
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithmInfo = Nothing
                            Else
                                CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).IpsecManual = Nothing
                            End If
                        End If
                    Next

                    ' Unchanged correspondent-address and protocol-assignment entries are marked
                    ' the same way, by position against targetOld.
                    For i As Integer = 0 To CloneSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        If CloneSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i)) = True Then
                            cb_Ipsec2.Add(i, i)
                        End If
                    Next

                    For i As Integer = 0 To CloneSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                        If CloneSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i)) = True Then
                            cb_Ipsec3.Add(i, i)
                        End If
                    Next


                    ' remove
                    For i As Integer = cb_Ipsec1.Count - 1 To 0 Step -1
                        ' In this pass SAs are removed from both lists, but the PFS and
                        ' protocol-assignment entries below are removed from the copy only.
                        CloneSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cb_Ipsec1.Values(i))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(cb_Ipsec1.Values(i))
                    Next
                    cb_Ipsec1.Clear()

                    For i As Integer = cb_Ipsec2.Count - 1 To 0 Step -1
                        CloneSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(cb_Ipsec2.Values(i))
                    Next
                    cb_Ipsec2.Clear()

                    For i As Integer = cb_Ipsec3.Count - 1 To 0 Step -1
                        CloneSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(cb_Ipsec3.Values(i))
                    Next
                    cb_Ipsec3.Clear()
                End If

                ' Serializes the trimmed TcpipGeneral copy; from here on all edits work on XML
                ' rather than on objects.
                result = CXmlSerializeUtility.GetSerializedXml(CloneSetting.TcpipGeneral, GetType(Network.CTcpipGeneral), MessageNamespace)

                xmlDocument.LoadXml(result)

                xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
                xmlNamespaceManager.AddNamespace("m", MessageNamespace)

                Try

                    ' Each repeated element gets the same handling as in the other builders: a
                    ' document-wide count inserted as the first child of the first match's parent.
                    xmlNodeList = xmlDocument.SelectNodes("//AutoConfig")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    xmlNodeList = xmlDocument.SelectNodes("//DnsSearchDomain")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    xmlNodeList = xmlDocument.SelectNodes("//IkeInfo")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' This path limits the count to Diffie-Hellman entries under Ike2; those
                    ' inside each SA are counted separately below.
                    xmlNodeList = xmlDocument.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    Dim nIpsecSaInfoCount As Integer
                    nIpsecSaInfoCount = 0
                    ' The SA count is kept so each SA's own Diffie-Hellman list can be reached by
                    ' its one-based XPath position.
                    xmlNodeList = xmlDocument.SelectNodes("//IpsecSaInfo")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        nIpsecSaInfoCount = xmlNodeList.Count
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' The loop bound is read once on entry, so reassigning nIpsecSaInfoCount
                    ' inside does not change the number of passes. Example: three SAs give passes
                    ' 1 to 3, each inserting a count into that SA's list when it has entries.
                    For i As Integer = 1 To nIpsecSaInfoCount
                        xmlNodeList = xmlDocument.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i))
                        If xmlNodeList.Count > 0 Then
                            xmlNode = xmlNodeList.Item(0).ParentNode
                            xmlElement = xmlDocument.CreateElement("ArraySize")
                            nIpsecSaInfoCount = xmlNodeList.Count
                            xmlElement.InnerText = xmlNodeList.Count.ToString
                            xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                        End If
                    Next

                    xmlNodeList = xmlDocument.SelectNodes("//PfsInfo")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    xmlNodeList = xmlDocument.SelectNodes("//ProtocolAssignInfo")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    xmlNodeList = xmlDocument.SelectNodes("//IpsecPolicyInfo")
                    If xmlNodeList.Count > 0 Then
                        xmlNode = xmlNodeList.Item(0).ParentNode
                        xmlElement = xmlDocument.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodeList.Count.ToString
                        xmlNode.InsertBefore(xmlElement, xmlNode.FirstChild)
                    End If

                    ' remove root node to write in database
                    result = xmlDocument.SelectSingleNode("//TcpipGeneral").InnerXml


                    ' Text replacement, not DOM editing: every tag name containing ServerList
                    ' loses its List suffix, opening and closing tags alike. This must run before
                    ' the wrapper below is added, or the new ServerList tags would be renamed as
                    ' well.
                    result = result.Replace("ServerList", "Server")

                    ' The opening ServerList tag goes in only where a literal
                    ' </DnsSearchDomainList> appears, and the closing tag below goes in at every
                    ' </Dns>. The count written is the number of servers left after the
                    ' empty-priority removal.
                    result = result.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList>" & _
                            "<ServerList><ArraySize>" & If(CloneSetting.TcpipGeneral.Dns Is Nothing, 0, CloneSetting.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")

                    result = result.Replace("</Dns>", "</ServerList></Dns>")

                Catch ex As Exception
                End Try
                ' If the inner block threw, result is the full serialized text with its root and
                ' without the ServerList edits.
                Return result
            Catch ex As Exception
                ' Any failure in the trimming, comparison, removal or parsing steps returns
                ' Nothing.
                Return Nothing
            Finally
                ' dispose
                xmlNodeList = Nothing
                xmlNode = Nothing
                xmlDocument = Nothing
            End Try

        End Function


    End Class

End Namespace
