' Builds XML message text for a device's network settings, one settings section per function. Each
' function serializes its section with CXmlSerializeUtility.GetSerializedXml, loads the result
' into an XmlDocument, and inserts an ArraySize element holding the element count as the first
' child of the parent of repeated elements. The TcpipGeneral function works as a diff against
' targetOld: it clears subsections that equal the old settings and removes IPsec table rows, so
' only changed data is serialized. The functions share no state. Every function catches exceptions
' and returns Nothing on failure.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
Imports PSA3 = DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network

Namespace Utility
Partial Public Class CMessageUtility

#Region " GetDeviceNetworkSetting "

    ''' <summary>
    ''' Returns the inner XML of TcpipGeneral holding only what differs from targetOld. Edits go to
    ''' a copy of target, but IPsec rows are also removed from targetOld's own lists, so the
    ''' caller's targetOld is changed by this call. If target or targetOld lacks TcpipGeneral or one
    ''' of the compared subsections, the first Equals or member access throws and the outer Catch
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting, _
        ByVal MessageNamespace As String, _
        ByVal targetOld As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting) As String

        Dim xmlData As New System.Xml.XmlDocument
        Dim xn As XmlNodeList
        Dim xnode As XmlNode
        Dim xElm As XmlElement

        ' The clearing and row removal below act on the result of target.Copy rather than on
        ' target itself.
        Dim work As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
        Dim xmlNew As New System.Xml.XmlDocument
        Dim sSerialized As String
        Try
            'IPSec
            If work.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                ' An unchanged subsection is set to Nothing, so only changed subsections stay to
                ' be serialized. The same test is repeated for IPv6, DNS and the address.
                work.TcpipGeneral.Ipsec = Nothing
            End If
            'IPV6
            If work.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                work.TcpipGeneral.Ipv6Address = Nothing
            End If
            'DNS
            If work.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                work.TcpipGeneral.Dns = Nothing
            End If
            'TCP/IP
            If work.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                work.TcpipGeneral.Address = Nothing
            End If

            ' This block runs only when DNS changed. Its field-by-field comparisons read
            ' targetOld's Dns, so that Dns must be present.
            If work.TcpipGeneral.Dns IsNot Nothing Then
                ' The list is walked from the last index down, so RemoveAt never shifts an entry
                ' that has not been visited yet. The For bound is evaluated once. For example,
                ' with priorities "1", "", "2", indexes 2, 1 and 0 are visited, index 1 is
                ' removed, and two servers remain.
                Dim subRowsCount As Integer = work.TcpipGeneral.Dns.DNSServerList.Count - 1
                For index As Integer = 0 To work.TcpipGeneral.Dns.DNSServerList.Count - 1
                    If work.TcpipGeneral.Dns.DNSServerList(subRowsCount).Priority.Equals("") Then
                        work.TcpipGeneral.Dns.DNSServerList.RemoveAt(subRowsCount)
                    End If
                    subRowsCount = subRowsCount - 1
                Next
                ' Inside a changed DNS section, each sub-setting that matches the old value is
                ' cleared on its own.
                If work.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals( _
                        targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                    work.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                End If
                If work.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals( _
                        targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                    work.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                End If
                If work.TcpipGeneral.Dns.Llmnr.Equals( _
                        targetOld.TcpipGeneral.Dns.Llmnr) Then
                    work.TcpipGeneral.Dns.Llmnr = Nothing
                End If
                If work.TcpipGeneral.Dns.DNSIpv6ServerList.Equals( _
                    targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                    work.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                End If
            End If

            ' The three SortedLists act as sets of zero-based row indexes. Sorted keys let the
            ' removal loops go from the highest index down, so each removal leaves the lower
            ' indexes valid.
            If work.TcpipGeneral.Ipsec IsNot Nothing Then
                Dim subTable As Integer = 0
                Dim listIpsecSaNo As New SortedList(Of Integer, Integer)
                Dim listCorrespondencePartAddressNo As New SortedList(Of Integer, Integer)
                Dim listProtocolAssignNo As New SortedList(Of Integer, Integer)

                ' When the old IPsec was enabled, unchanged IKE settings are cleared, and rows
                ' referenced by the old entered policies are collected for removal.
                If targetOld.TcpipGeneral.Ipsec.IsEnable() Then
                    'IKE1
                    If work.TcpipGeneral.Ipsec.Ike1.Equals( _
                            targetOld.TcpipGeneral.Ipsec.Ike1) Then
                        work.TcpipGeneral.Ipsec.Ike1 = Nothing
                    End If
                    'IKE2
                    If work.TcpipGeneral.Ipsec.Ike2.Equals( _
                            targetOld.TcpipGeneral.Ipsec.Ike2) Then
                        work.TcpipGeneral.Ipsec.Ike2 = Nothing
                    End If
                    'IpsecPolicy
                    For Each netInfo As DataObjectV71.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                        ' Only entered policies reference rows. Protect is the only action that
                        ' also references an SA row.
                        If netInfo.IsEntry Then
                            If netInfo.Action.Equals("Protect") Then
                                ' Policy numbers are one-based, so an IpsecSaNo of "2" maps to
                                ' list index 1. CInt throws on a non-numeric value, which sends
                                ' the call to the outer Catch.
                                subTable = CInt(netInfo.IpsecSaNo) - 1
                                ' Several policies may name the same row, and SortedList.Add
                                ' throws on a duplicate key, so each index is added once.
                                If Not listIpsecSaNo.ContainsKey(subTable) Then
                                    listIpsecSaNo.Add(subTable, subTable)
                                End If
                            End If
                            subTable = CInt(netInfo.CorrespondencePartAddressNo) - 1
                            If Not listCorrespondencePartAddressNo.ContainsKey(subTable) Then
                                listCorrespondencePartAddressNo.Add(subTable, subTable)
                            End If
                            subTable = CInt(netInfo.ProtocolAssignNo) - 1
                            If Not listProtocolAssignNo.ContainsKey(subTable) Then
                                listProtocolAssignNo.Add(subTable, subTable)
                            End If
                        End If
                    Next

                    'IpsecSa
                    For key As Integer = listIpsecSaNo.Count - 1 To 0 Step -1
                        ' The keys are visited from highest to lowest. For indexes {0, 2}, row 2
                        ' is removed and then row 0. The same rows are removed from targetOld so
                        ' that both lists stay aligned for the index-by-index comparison further
                        ' down.
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(key))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(key))
                    Next
                    ' The sets are emptied so the second pass can reuse them for rows that are
                    ' unchanged.
                    listIpsecSaNo.Clear()

                    'CorrespondencePartAddress
                    For key As Integer = listCorrespondencePartAddressNo.Count - 1 To 0 Step -1
                        ' The same descending removal is applied to the PfsInfo rows of both work
                        ' and targetOld.
                        work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listCorrespondencePartAddressNo.Values(key))
                        targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listCorrespondencePartAddressNo.Values(key))
                    Next
                    listCorrespondencePartAddressNo.Clear()

                    'ProtocolAssign
                    For key As Integer = listProtocolAssignNo.Count - 1 To 0 Step -1
                        ' The same descending removal is applied to the protocol assignment rows
                        ' of both work and targetOld.
                        work.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listProtocolAssignNo.Values(key))
                        targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listProtocolAssignNo.Values(key))
                    Next
                    listProtocolAssignNo.Clear()
                Else
                    ' When the old IPsec was disabled, no rows are removed here. Enable and
                    ' IpsecPolicy are cleared just below in every case anyway.
                    work.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                End If
                'Enable
                work.TcpipGeneral.Ipsec.Enable = Nothing
                'IpsecPolicy
                work.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                'Ike1
                If work.TcpipGeneral.Ipsec.Ike1 IsNot Nothing AndAlso Not work.TcpipGeneral.Ipsec.Ike1.IsEntry Then
                    ' An Ike1 that is not entered keeps its object but loses its algorithm,
                    ' lifetime, group and mode details.
                    work.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                    work.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                    work.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                    work.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                    work.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                End If
                'Ike2
                If work.TcpipGeneral.Ipsec.Ike2 IsNot Nothing AndAlso Not work.TcpipGeneral.Ipsec.Ike2.IsEntry Then
                    ' The same clearing is applied to Ike2, whose group field is DiffieHellman
                    ' rather than DiffieHellmanGroup.
                    work.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                    work.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                    work.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                    work.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                End If

                ' SA rows are compared by index with targetOld, so targetOld's list must be at
                ' least as long as work's, or the index throws. An unchanged row is queued for
                ' removal. A changed Manual row loses its automatic-exchange fields. Any other
                ' changed row loses IpsecManual.
                For subTable = 0 To work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                    If work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).Equals( _
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable)) Then
                        listIpsecSaNo.Add(subTable, subTable)
                    ElseIf work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).KeyExchange = "Manual" Then
                        'KeyExchangeAuth
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).KeyExchangeAuth = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).Esn = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).ReplayDetection = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).PerfectForwardSecrecy = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).DiffieHellman1 = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).DiffieHellman2 = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).EspEncryptionAlgorithmInfo = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).EspEncryptionAlgorithm = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).EspAuthAlgorithmInfo = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).EspAuthAlgorithm = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).AhAuthAlgorithm = Nothing
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).AhAuthAlgorithmInfo = Nothing
                    Else
                        'KeyExchange
                        work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(subTable).IpsecManual = Nothing
                    End If
                Next
                ' Unchanged PfsInfo rows are only queued here and are removed after all three
                ' comparisons.
                For subTable = 0 To work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                    If work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(subTable).Equals( _
                        targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(subTable)) Then
                        listCorrespondencePartAddressNo.Add(subTable, subTable)
                    End If
                Next
                ' Unchanged protocol assignment rows are likewise only queued here.
                For subTable = 0 To work.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                    If work.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(subTable).Equals( _
                        targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(subTable)) Then
                        listProtocolAssignNo.Add(subTable, subTable)
                    End If
                Next

                'IpsecSa
                For key As Integer = listIpsecSaNo.Count - 1 To 0 Step -1
                    ' In this second pass, SA rows are removed from both work and targetOld.
                    work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(key))
                    targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listIpsecSaNo.Values(key))
                Next
                listIpsecSaNo.Clear()

                'CorrespondencePartAddress
                For key As Integer = listCorrespondencePartAddressNo.Count - 1 To 0 Step -1
                    ' PfsInfo rows are removed from work only, and targetOld keeps them.
                    work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listCorrespondencePartAddressNo.Values(key))
                Next
                listCorrespondencePartAddressNo.Clear()

                'ProtocolAssign
                For key As Integer = listProtocolAssignNo.Count - 1 To 0 Step -1
                    ' Protocol assignment rows are also removed from work only.
                    work.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listProtocolAssignNo.Values(key))
                Next
                listProtocolAssignNo.Clear()
                'IpsecError
                work.TcpipGeneral.Ipsec.IpsecError = Nothing
                'IpsecManneal
                If work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count = 0 Then
                    ' An SA list left empty by the removals is replaced with Nothing instead of
                    ' staying an empty list.
                    work.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList = Nothing
                End If
                'PreSharedKey
                For subTable = 0 To work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                    ' For each remaining PfsInfo whose pre-shared key is disabled, all three key
                    ' fields are cleared.
                    If Not work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(subTable).IsPreSharedKeyEnable Then
                        work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(subTable).PreSharedKey = Nothing
                        work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(subTable).PreSharedKeyHex = Nothing
                        work.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(subTable).PreSharedKeyString = Nothing
                    End If
                Next
            End If

            ' The pruned TcpipGeneral is serialized with the caller's message namespace.
            sSerialized = CXmlSerializeUtility.GetSerializedXml( _
                work.TcpipGeneral, GetType(DataObjectV71.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace) 'v71
            xmlData.LoadXml(sSerialized)

            Dim xmlNs As New XmlNamespaceManager(xmlData.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)
            ' If any XML edit here throws, the exception is swallowed and the function returns the
            ' last value given to sSerialized. That value may still be the whole serialized
            ' document rather than the inner XML.
            Try
                ' Every matching element in the document is counted, and the count is inserted
                ' under the parent of the first match. With two AutoConfig elements,
                ' <ArraySize>2</ArraySize> becomes their parent's first child.
                xn = xmlData.SelectNodes("//AutoConfig")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If
                xn = xmlData.SelectNodes("//DnsSearchDomain")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If

                xn = xmlData.SelectNodes("//IkeInfo")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If
                ' The path is limited to Ike2, so the DiffieHellman lists inside each IpsecSaInfo
                ' are counted separately below.
                xn = xmlData.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If

                ' count3 keeps the number of IpsecSaInfo elements, which sets how many SAs the
                ' loop below visits.
                Dim count3 As Integer = 0
                xn = xmlData.SelectNodes("//IpsecSaInfo")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    count3 = xn.Count
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If
                For i3 As Integer = 1 To count3
                    ' XPath positions are one-based, so [1] selects the first IpsecSaInfo among
                    ' its siblings. Each SA's own DiffieHellman list gets its own ArraySize.
                    xn = xmlData.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i3))
                    If xn.Count > 0 Then
                        xnode = xn(0).ParentNode
                        xElm = xmlData.CreateElement("ArraySize")
                        ' A VB For loop evaluates its bound once, so this assignment does not
                        ' change how many SAs are visited.
                        count3 = xn.Count
                        xElm.InnerText = xn.Count.ToString()
                        xnode.InsertBefore(xElm, xnode.FirstChild)
                    End If
                Next
                xn = xmlData.SelectNodes("//PfsInfo")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If
                xn = xmlData.SelectNodes("//ProtocolAssignInfo")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If
                xn = xmlData.SelectNodes("//IpsecPolicyInfo")
                If xn.Count > 0 Then
                    xnode = xn(0).ParentNode
                    xElm = xmlData.CreateElement("ArraySize")
                    xElm.InnerText = xn.Count.ToString()
                    xnode.InsertBefore(xElm, xnode.FirstChild)
                End If
                ' Only the content of TcpipGeneral is kept, without the wrapping element. If the
                ' element is missing, the inner Catch swallows the resulting exception.
                sSerialized = xmlData.SelectSingleNode("//TcpipGeneral").InnerXml
                ' Every occurrence of the text ServerList is renamed, including inside longer tag
                ' names. This runs before the ServerList wrapper is added, so the wrapper keeps
                ' its name.
                sSerialized = sSerialized.Replace("ServerList", "Server") 'v71
                'v63
                sSerialized = sSerialized.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList>" _
                    + "<ServerList>" + "<ArraySize>3</ArraySize>")
                ' A ServerList wrapper with a fixed ArraySize of 3 is opened after
                ' DnsSearchDomainList and closed just before </Dns>. Each Replace takes effect
                ' only where its exact tag text appears.
                sSerialized = sSerialized.Replace("</Dns>", "</ServerList></Dns>")
            Catch ex As Exception

            End Try
            Return sSerialized
        Catch ex As Exception
            ' A failure while pruning, serializing or loading the XML gives Nothing rather than
            ' partial text.
            Return Nothing
        Finally
            ' The XML locals are released whether the function returns normally or through the
            ' Catch.
            xn = Nothing
            xnode = Nothing
            xmlData = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns TcpipGeneral reduced to its IPsec policy list. Every other TcpipGeneral and IPsec
    ''' subsection is cleared on a copy of target. targetOld is not read.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting, _
        ByVal MessageNamespace As String, _
        ByVal targetOld As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting) As String

        Dim work As DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

        Try
            ' Each subsection other than the policy list is set to Nothing, so the serialized text
            ' carries the policies and whatever else stays set.
            work.TcpipGeneral.Ipv6Enable = Nothing
            'IPV6
            work.TcpipGeneral.Ipv6Address = Nothing
            'DNS
            work.TcpipGeneral.Dns = Nothing
            'TCP/IP
            work.TcpipGeneral.Address = Nothing
            'Ipsec Ike
            work.TcpipGeneral.Ipsec.Ike = Nothing
            'Ipsec Ike1
            work.TcpipGeneral.Ipsec.Ike1 = Nothing
            'Ipsec Ike2
            work.TcpipGeneral.Ipsec.Ike2 = Nothing
            'IPsec Sa
            work.TcpipGeneral.Ipsec.IpsecSa = Nothing
            'Correspondence Part Address
            work.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
            'Protocol Assign
            work.TcpipGeneral.Ipsec.ProtocolAssign = Nothing
            'Ipsec Error
            work.TcpipGeneral.Ipsec.IpsecError = Nothing
            ' A policy that is not entered loses its action, references, detection and name
            ' fields. An entered policy keeps those fields, but drops IpsecSaNo unless its action
            ' is Protect, since only Protect uses an SA.
            For Each netInfo As DataObjectV71.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo In work.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                If Not netInfo.IsEntry Then
                    netInfo.Action = Nothing
                    netInfo.CorrespondencePartAddressNo = Nothing
                    netInfo.Detection = Nothing
                    netInfo.IpsecSaNo = Nothing
                    netInfo.Name = Nothing
                    netInfo.ProtocolAssignNo = Nothing
                Else
                    ' Calling Equals on the literal keeps a Nothing Action from throwing, and such
                    ' an Action counts as not Protect.
                    If Not "Protect".Equals(netInfo.Action) Then
                        netInfo.IpsecSaNo = Nothing
                    End If
                End If
            Next

            Dim sSerialized As String = Nothing

            sSerialized = CXmlSerializeUtility.GetSerializedXml( _
                work.TcpipGeneral, GetType(DataObjectV71.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace) 'v71

            sSerialized = CXmlSerializeUtility.GetSerializedXml( _
                work.TcpipGeneral, GetType(DataObjectV71.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace) 'v71
            Dim xmlNew As New XmlDocument
            xmlNew.LoadXml(sSerialized)
            Dim xmlNs As New XmlNamespaceManager(xmlNew.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)
            Try
                Dim xnl As XmlNodeList = xmlNew.SelectNodes("//IpsecPolicyInfo")
                If xnl.Count > 0 Then
                    Dim xnode As XmlNode = xnl(0).ParentNode
                    Dim xEle As XmlElement = xmlNew.CreateElement("ArraySize")
                    xEle.InnerText = xnl.Count.ToString()
                    xnode.InsertBefore(xEle, xnode.FirstChild)
                    ' The wrapper is stripped only when at least one IpsecPolicyInfo exists.
                    ' Otherwise the whole serialized document is returned as is.
                    sSerialized = xmlNew.SelectSingleNode("//TcpipGeneral").InnerXml
                End If
            Catch ex As Exception

            End Try
            'CtcpipGeneral
            Return sSerialized
        Catch ex As Exception
            ' Any failure in clearing, serializing or loading gives Nothing.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Serializes the TcpSocket section as is, with no ArraySize insertion or pruning.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_TcpSocket( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting, _
        ByVal MessageNamespace As String) As String

        Dim sSerialized As String = Nothing

        Try
            sSerialized = CXmlSerializeUtility.GetSerializedXml( _
                target.TcpSocket, GetType(DataObjectV71.Device.AdminSetting.Network.CTcpSocket), MessageNamespace) 'v71
            Return sSerialized
        Catch ex As Exception
            ' A serialization failure gives Nothing instead of throwing to the caller.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the serialized WebService section with an ArraySize added to the proxy list,
    ''' followed by a second serialization appended as plain text.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WebService( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting, _
        ByVal MessageNamespace As String) As String

        Dim sFinal As String = Nothing
        'v63
        Dim xmlData As New XmlDocument

        Try
            ' This clears CN on a copy, not on the caller's target.
            target = target.Copy()
            ' CN is cleared before serialization so that it is left out of the message.
            target.WebService.WebService.VerificationStrength.CN = Nothing
            sFinal = CXmlSerializeUtility.GetSerializedXml( _
                target.WebService, GetType(DataObjectV71.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
            xmlData.LoadXml(sFinal)

            Dim xn As XmlNodeList = xmlData.SelectNodes("//ProxySettingList/ProxySetting")
            ' ArraySize is added only when at least one ProxySetting exists.
            If xn.Count > 0 Then
                Dim xnode As XmlNode = xn(0).ParentNode
                Dim xElm As XmlElement = xmlData.CreateElement("ArraySize")
                xElm.InnerText = xn.Count.ToString()
                xnode.InsertBefore(xElm, xnode.FirstChild)
            End If

            ' The edited document's XML and a serialization of the whole copied target, typed as
            ' CWebDavSetting, are joined as plain strings. The result is not one rooted XML
            ' document.
            sFinal = xmlData.InnerXml() & _
                CXmlSerializeUtility.GetSerializedXml( _
                    target, GetType(DataObjectV71.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace) 'v63

            Return sFinal
        Catch ex As Exception
            ' Failures in copying, serializing or loading give Nothing.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the serialized SingleSignOnService section with an ArraySize in its security context
    ''' list, followed by a second serialization appended as plain text.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_SingleSignOnService( _
        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting. _
            CDeviceNetworkSetting, _
        ByVal MessageNamespace As String) As String

        Dim sFinal As String = Nothing
        Dim xmlData As New XmlDocument

        Try
            ' Unlike the WebService function, this one works on the caller's target directly and
            ' makes no copy, because nothing is modified here.
            sFinal = CXmlSerializeUtility.GetSerializedXml( _
                target.SingleSignOnService, GetType(DataObjectV71.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
            xmlData.LoadXml(sFinal)

            Dim xn As XmlNodeList = xmlData.SelectNodes("//SecurityContextList/SecurityContext")
            ' ArraySize is added only when at least one SecurityContext element exists.
            If xn.Count > 0 Then
                Dim xnode As XmlNode = xn(0).ParentNode
                Dim xElm As XmlElement = xmlData.CreateElement("ArraySize")
                xElm.InnerText = xn.Count.ToString()
                xnode.InsertBefore(xElm, xnode.FirstChild)
            End If

            ' The edited document's XML and a serialization of the whole target, typed as
            ' CSingleSignOnService, are joined as plain strings.
            sFinal = xmlData.InnerXml() & _
                CXmlSerializeUtility.GetSerializedXml( _
                    target, GetType(DataObjectV71.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace) 'v63

            Return sFinal
        Catch ex As Exception
            ' Failures in serializing or loading give Nothing.
            Return Nothing
        End Try
    End Function

#End Region


End Class
End Namespace
