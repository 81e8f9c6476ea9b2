' Turns a CDeviceNetworkSetting into XML body fragments for the network sections of a device
' message: SNMP, general TCP/IP with IPsec, IPsec policies alone, TCP socket and web service. Most
' builders work on target.Copy and set members to Nothing before serializing the section with
' CXmlSerializeUtility.GetSerializedXml under MessageNamespace. They then reparse the text with
' XmlDocument. A shared post-processing step inserts an ArraySize element, holding the count of a
' repeated element, as the first child of that element's parent. The TCP/IP builder also compares
' against targetOld to clear unchanged parts, and removes entries from targetOld's IPsec lists as
' well. An exception in a builder's outer Try makes it return Nothing.
Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Windows.Forms
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Message.Request
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Message.Response
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Message.Event
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CLogUtility
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CXmlSerializeUtility
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CMessageBodyUtility
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CMessageHeaderUtility
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CStringUtility
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CXmlCheckUtility
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CRegexUtility

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Networks"
        ''' <summary>
        ''' Message GetDeviceNetworkSetting_Snmp
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="IsSecurityHigh"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_Snmp( _
                ByVal target As CDeviceNetworkSetting, _
                ByVal MessageNamespace As String, _
                ByVal IsSecurityHigh As Boolean _
            ) As String
            ' Builds the SNMP fragment from a copy of target. It drops the SNMP v1/v2 switch in
            ' high-security mode and clears passwords whose enable flag is off. It then serializes
            ' CSnmp, writes ArraySize counts for the Community and User elements and returns the
            ' children of the Snmp root as text.
            Dim _xmlNodeList As XmlNodeList
            Dim _Message As String
            Dim _xmlNsMgr As XmlNamespaceManager
            Dim _xmlDoc As XmlDocument = New XmlDocument

            Dim _xmlElements As XmlElement
            Dim _xmlParentNode As XmlNode
            Dim _copy As CDeviceNetworkSetting
            ' The copy is taken before the Try, so a Nothing target raises NullReferenceException
            ' to the caller instead of producing a Nothing result.
            _copy = target.Copy

            Try
                ' The v1/v2 switch is cleared only in high-security mode; otherwise the serializer
                ' receives it as held.
                If IsSecurityHigh Then
                    _copy.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' The two passwords are handled independently per user, so a user with only
                ' authentication enabled keeps AuthPassword and loses PrivacyPassword.
                For i As Integer = 0 To _copy.Snmp.UserList.Count - 1
                    With _copy.Snmp.UserList.Item(i)
                        If Not .IsEnableAuthPassword Then
                            .AuthPassword = Nothing
                        End If
                        If Not .IsEnablePrivacyPassword Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next

                _Message = CXmlSerializeUtility.GetSerializedXml(_copy.Snmp, GetType(CSnmp), MessageNamespace)

                ' The serialized text is reparsed so array counts can be inserted as elements.
                _xmlDoc.LoadXml(_Message)
                _xmlNsMgr = New XmlNamespaceManager(_xmlDoc.NameTable)
                _xmlNsMgr.AddNamespace("m", MessageNamespace)

                ' Errors in the ArraySize and extraction steps are swallowed, and _Message then
                ' keeps its last value, which is the full serialized document if the failure comes
                ' before the Snmp root is extracted.
                Try
                    ' The count covers every Community element in the document, but ArraySize is
                    ' inserted only under the parent of the first one. Example: three Community
                    ' elements yield an ArraySize of 3 placed before that parent's existing first
                    ' child.
                    _xmlNodeList = _xmlDoc.SelectNodes("//Community")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    ' Same pattern for User entries. The two counts are independent, and either
                    ' block is skipped when its list is empty, so no ArraySize of 0 is written.
                    _xmlNodeList = _xmlDoc.SelectNodes("//User")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    ' InnerXml drops the Snmp tag itself, so the result is the sibling elements
                    ' without an enclosing root.
                    _Message = _xmlDoc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As System.Exception

                End Try

                Return _Message
            Catch ex As System.Exception
                Return Nothing
            Finally
                _xmlNodeList = Nothing
                _xmlParentNode = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Message GetDeviceNetworkSetting_TcpipGeneral
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="targetOld"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpipGeneral( _
                ByVal target As CDeviceNetworkSetting, _
                ByVal MessageNamespace As String, _
                ByVal targetOld As CDeviceNetworkSetting) As String
            ' Builds the TCP/IP general fragment as a difference from targetOld. Sections equal to
            ' the old values are cleared, and IPsec list entries that are referenced by policies
            ' or unchanged are removed. The result is then serialized, given ArraySize counts, and
            ' its DNS server list is rewrapped. A Nothing section in the copy makes its Equals
            ' call throw, and the method then returns Nothing.
            Dim _xmlNodeList As XmlNodeList
            Dim _Message As String
            Dim _xmlNsMgr As XmlNamespaceManager
            Dim _xmlDoc As XmlDocument = New XmlDocument
            Dim _xmlDocOld As XmlDocument = New XmlDocument

            Dim _xmlElements As XmlElement
            Dim _xmlParentNode As XmlNode
            Dim _copy As CDeviceNetworkSetting
            ' As in the SNMP builder, a Nothing target throws here, outside the Try.
            _copy = target.Copy

            Try
                ' Each top-level section is compared on its own, so only sections that differ from
                ' targetOld stay filled; the large Ipsec block below runs only when Ipsec
                ' differed.
                If _copy.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    _copy.TcpipGeneral.Ipsec = Nothing
                End If

                If _copy.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    _copy.TcpipGeneral.Ipv6Address = Nothing
                End If
                If _copy.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    _copy.TcpipGeneral.Dns = Nothing
                End If
                If _copy.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    _copy.TcpipGeneral.Address = Nothing
                End If

                ' DNS pruning runs only when the Dns section differed from targetOld.
                If Not _copy.TcpipGeneral.Dns Is Nothing Then
                    ' i walks from the last index down to 0 while j only counts iterations, so a
                    ' removal never shifts an index still to be visited. Example: priorities "1",
                    ' "", "2" check index 2 (kept), index 1 (removed) and index 0 (kept), leaving
                    ' two servers. A Nothing Priority makes Equals throw and ends in the outer
                    ' Catch.
                    Dim i As Integer
                    'If Index is "" make not send 
                    i = _copy.TcpipGeneral.Dns.DNSServerList.Count - 1
                    For j As Integer = 0 To _copy.TcpipGeneral.Dns.DNSServerList.Count - 1
                        If _copy.TcpipGeneral.Dns.DNSServerList.Item(i).Priority.Equals("") Then
                            _copy.TcpipGeneral.Dns.DNSServerList.RemoveAt(i)
                        End If
                        i = i - 1
                    Next
                    ' Within a changed Dns section these four sub-settings are cleared one by one
                    ' when they match the old values; DNSServerList is not compared and keeps
                    ' every server that passed the priority filter.
                    If _copy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        _copy.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If
                    If _copy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        _copy.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If
                    If _copy.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        _copy.TcpipGeneral.Dns.Llmnr = Nothing
                    End If
                    If _copy.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        _copy.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If
                End If

                ' _interIndex1 is reused later as the one-based XPath position counter.
                Dim _interIndex1 As Integer
                Dim _interIndex2 As Integer
                If Not _copy.TcpipGeneral.Ipsec Is Nothing Then
                    ' Each SortedList maps a zero-based list index to itself; the keys drop
                    ' duplicate indices and keep the rest in ascending order, which the
                    ' reverse-order removals depend on.
                    Dim _EncryptionAlgorithmList As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
                    Dim _PfsList As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
                    Dim _ProtocolList As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
                    ' When old IPsec was enabled, Ike1 and Ike2 are cleared if unchanged. Every
                    ' SA, PFS and protocol-assignment entry referenced by an entered policy is
                    ' then removed from both the copy and targetOld.
                    If targetOld.TcpipGeneral.Ipsec.IsEnable Then
                        If _copy.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                            _copy.TcpipGeneral.Ipsec.Ike1 = Nothing
                        End If
                        If _copy.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                            _copy.TcpipGeneral.Ipsec.Ike2 = Nothing
                        End If

                        For Each _IpsecPolicyInfo As CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                            If _IpsecPolicyInfo.IsEntry Then
                                ' Only Protect policies contribute an SA index; every entered
                                ' policy contributes its PFS and protocol-assignment numbers
                                ' whatever its action.
                                If _IpsecPolicyInfo.Action.Equals("Protect") Then
                                    ' The one-based number is converted with CInt, which throws on
                                    ' non-numeric text and sends control to the outer Catch.
                                    ' Example: IpsecSaNo "2" becomes index 1, and two policies
                                    ' naming SA 2 add it once.
                                    _interIndex1 = CInt(_IpsecPolicyInfo.IpsecSaNo)
                                    _interIndex1 = _interIndex1 - 1
                                    'if index is 1, index of sortlist is 0
                                    If Not _EncryptionAlgorithmList.ContainsKey(_interIndex1) Then
                                        _EncryptionAlgorithmList.Add(_interIndex1, _interIndex1)
                                    End If
                                End If


                                _interIndex1 = CInt(_IpsecPolicyInfo.CorrespondencePartAddressNo)
                                _interIndex1 = _interIndex1 - 1
                                'if index is 1, index of sortlist is 0
                                If Not _PfsList.ContainsKey(_interIndex1) Then
                                    _PfsList.Add(_interIndex1, _interIndex1)
                                End If

                                _interIndex1 = CInt(_IpsecPolicyInfo.ProtocolAssignNo)
                                _interIndex1 = _interIndex1 - 1
                                'if index is 1, index of sortlist is 0
                                If Not _ProtocolList.ContainsKey(_interIndex1) Then
                                    _ProtocolList.Add(_interIndex1, _interIndex1)
                                End If
                            End If
                        Next


                        ' Indices are removed from the highest down: with keys 0 and 2, index 2
                        ' goes first so that index 0 still names the intended entry. Removing the
                        ' same indices from targetOld keeps both lists index-aligned for the
                        ' item-by-item comparison below, and it changes the caller's targetOld.
                        For _interIndex2 = _EncryptionAlgorithmList.Count - 1 To 0 Step -1
                            _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(_EncryptionAlgorithmList.Values.Item(_interIndex2))
                            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(_EncryptionAlgorithmList.Values.Item(_interIndex2))
                        Next
                        ' Clearing lets the same lists collect the indices of unchanged entries in
                        ' the next pass.
                        _EncryptionAlgorithmList.Clear()

                        For _interIndex2 = _PfsList.Count - 1 To 0 Step -1
                            _copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(_PfsList.Values.Item(_interIndex2))
                            targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(_PfsList.Values.Item(_interIndex2))
                        Next
                        _PfsList.Clear()

                        For _interIndex2 = _ProtocolList.Count - 1 To 0 Step -1
                            _copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(_ProtocolList.Values.Item(_interIndex2))
                            targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(_ProtocolList.Values.Item(_interIndex2))
                        Next
                        _ProtocolList.Clear()
                    Else
                        ' When old IPsec was not enabled, no entries are removed by policy
                        ' reference, and Ike1 and Ike2 stay whether or not they changed.
                        _copy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    End If
                    'useless data
                    _copy.TcpipGeneral.Ipsec.Enable = Nothing
                    _copy.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    ' The Nothing check is needed because the block may have been cleared as
                    ' unchanged above. An IKE block that is not entered loses its algorithm,
                    ' lifetime and group fields; Ike1 also loses NegotiationMode and
                    ' DiffieHellmanGroup, while Ike2 loses DiffieHellman.
                    If Not _copy.TcpipGeneral.Ipsec.Ike1 Is Nothing Then
                        If Not _copy.TcpipGeneral.Ipsec.Ike1.IsEntry Then
                            _copy.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                        End If
                    End If

                    If Not _copy.TcpipGeneral.Ipsec.Ike2 Is Nothing Then
                        If Not _copy.TcpipGeneral.Ipsec.Ike2.IsEntry Then
                            _copy.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                            _copy.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                        End If
                    End If
                    ' The copy's and targetOld's SA lists are compared position by position, so a
                    ' longer copy list throws on targetOld.Item(i) and the method returns Nothing.
                    ' Changed Manual SAs drop all automatic key-exchange and algorithm fields,
                    ' other changed SAs drop IpsecManual, and unchanged SAs are queued for
                    ' removal.
                    For i As Integer = 0 To _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                        If Not _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i)) Then
                            If _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).KeyExchange = "Manual" Then
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).KeyExchangeAuth = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).Esn = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).ReplayDetection = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).PerfectForwardSecrecy = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).DiffieHellman1 = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).DiffieHellman2 = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspEncryptionAlgorithmInfo = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspEncryptionAlgorithm = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspAuthAlgorithmInfo = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspAuthAlgorithm = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).AhAuthAlgorithm = Nothing
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).AhAuthAlgorithmInfo = Nothing
                            Else
                                _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).IpsecManual = Nothing
                            End If

                        Else
                            _EncryptionAlgorithmList.Add(i, i)
                        End If
                    Next
                    ' PFS entries equal to their old counterpart at the same index are queued for
                    ' removal, and changed ones are kept whole.
                    For i As Integer = 0 To _copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        If _copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(i)) Then
                            _PfsList.Add(i, i)
                        End If

                    Next

                    ' Protocol assignments follow the same rule as the PFS entries above.
                    For i As Integer = 0 To _copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                        If _copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(i)) Then
                            _ProtocolList.Add(i, i)
                        End If
                    Next

                    ' Unchanged SAs are removed from both lists in descending index order, but the
                    ' PFS and protocol entries below are removed from the copy only.
                    For i As Integer = _EncryptionAlgorithmList.Count - 1 To 0 Step -1
                        _copy.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(_EncryptionAlgorithmList.Values.Item(i))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(_EncryptionAlgorithmList.Values.Item(i))
                    Next
                    _EncryptionAlgorithmList.Clear()

                    For i As Integer = _PfsList.Count - 1 To 0 Step -1
                        _copy.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(_PfsList.Values.Item(i))
                    Next
                    _PfsList.Clear()

                    For i As Integer = _ProtocolList.Count - 1 To 0 Step -1
                        _copy.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(_ProtocolList.Values.Item(i))
                    Next
                    _ProtocolList.Clear()
                End If
                ' Serialization comes after all pruning, so the XML reflects only the reduced
                ' copy.
                _Message = CXmlSerializeUtility.GetSerializedXml(_copy.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)

                _xmlDoc.LoadXml(_Message)
                _xmlNsMgr = New XmlNamespaceManager(_xmlDoc.NameTable)
                _xmlNsMgr.AddNamespace("m", MessageNamespace)

                Try

                    ' Each block below counts one repeated element type across the whole document
                    ' and puts ArraySize before the first match's parent's first child; an empty
                    ' list gets no ArraySize.
                    _xmlNodeList = _xmlDoc.SelectNodes("//AutoConfig")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    _xmlNodeList = _xmlDoc.SelectNodes("//DnsSearchDomain")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If

                    _xmlNodeList = _xmlDoc.SelectNodes("//IkeInfo")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If

                    ' The full path keeps DiffieHellmanInfo elements under IpsecSaInfo out of the
                    ' Ike2 count.
                    _xmlNodeList = _xmlDoc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    ' _count stays 0 when no IpsecSaInfo exists, so the per-SA loop does not run.
                    Dim _count As Integer = 0
                    _xmlNodeList = _xmlDoc.SelectNodes("//IpsecSaInfo")

                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _count = _xmlNodeList.Count
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    ' XPath positions are one-based, so IpsecSaInfo[1] is the first SA, and each
                    ' SA's DiffieHellman list gets its own ArraySize. Example: two SAs with 3 and
                    ' 1 groups get ArraySize 3 and 1. The For bound is read once, so reassigning
                    ' _count inside does not change the number of passes.
                    For _interIndex1 = 1 To _count
                        _xmlNodeList = _xmlDoc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", _interIndex1))
                        If _xmlNodeList.Count > 0 Then
                            _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                            _xmlElements = _xmlDoc.CreateElement("ArraySize")
                            _count = _xmlNodeList.Count
                            _xmlElements.InnerText = _xmlNodeList.Count.ToString
                            _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                        End If

                    Next


                    _xmlNodeList = _xmlDoc.SelectNodes("//PfsInfo")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    _xmlNodeList = _xmlDoc.SelectNodes("//ProtocolAssignInfo")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If
                    _xmlNodeList = _xmlDoc.SelectNodes("//IpsecPolicyInfo")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                    End If

                    ' As in the SNMP builder, the root tag is dropped.
                    _Message = _xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                    ' This rename must run before the wrapper is inserted below, or the new
                    ' ServerList tags would be renamed too. It is a plain text replace, so any tag
                    ' name containing ServerList is renamed as well.
                    _Message = _Message.Replace("ServerList", "Server")
                    ' The servers are wrapped in a ServerList whose ArraySize is the
                    ' number of DNS servers left after the empty-priority ones are
                    ' dropped. When the Dns section was removed, neither closing tag is present
                    ' and nothing is wrapped.
                    _Message = _Message.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(_copy.TcpipGeneral.Dns Is Nothing, 0, _copy.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")

                    ' Each closing Dns tag gets a closing ServerList in front of it, pairing with
                    ' the opening ServerList inserted after DnsSearchDomainList.
                    _Message = _Message.Replace("</Dns>", "</ServerList></Dns>")
                Catch ex As System.Exception

                End Try

                ' If a step in the inner Try threw, the returned text is whatever _Message last
                ' held, possibly the whole serialized document.
                Return _Message
            Catch ex As System.Exception
                Return Nothing
            Finally
                _xmlNodeList = Nothing
                _xmlParentNode = Nothing
                _xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Message GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy( _
                ByVal target As CDeviceNetworkSetting, _
                ByVal MessageNamespace As String, _
                ByVal targetOld As CDeviceNetworkSetting) As String
            ' Builds a fragment carrying only the IPsec policy list. Every other TcpipGeneral and
            ' Ipsec section is cleared on the copy, each policy is trimmed by its entry state, and
            ' ArraySize is added for the policies. targetOld is not read.
            Dim _copy As CDeviceNetworkSetting
            _copy = target.Copy

            Try
                _copy.TcpipGeneral.Ipv6Enable = Nothing
                _copy.TcpipGeneral.Ipv6Address = Nothing
                _copy.TcpipGeneral.Dns = Nothing
                _copy.TcpipGeneral.Address = Nothing
                _copy.TcpipGeneral.Ipsec.Ike = Nothing
                _copy.TcpipGeneral.Ipsec.Ike1 = Nothing
                _copy.TcpipGeneral.Ipsec.Ike2 = Nothing
                _copy.TcpipGeneral.Ipsec.IpsecSa = Nothing
                _copy.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
                _copy.TcpipGeneral.Ipsec.ProtocolAssign = Nothing
                ' A policy that is not entered loses its action, name, detection and all three
                ' reference numbers. An entered policy keeps them, except that IpsecSaNo is
                ' cleared unless Action is Protect, as in the TCP/IP builder where only Protect
                ' policies reference an SA.
                For Each _IpsecPolicyInfo As CIpsecPolicyInfo In _copy.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                    If Not _IpsecPolicyInfo.IsEntry Then
                        _IpsecPolicyInfo.Action = Nothing
                        _IpsecPolicyInfo.CorrespondencePartAddressNo = Nothing
                        _IpsecPolicyInfo.Detection = Nothing
                        _IpsecPolicyInfo.IpsecSaNo = Nothing
                        _IpsecPolicyInfo.Name = Nothing
                        _IpsecPolicyInfo.ProtocolAssignNo = Nothing
                    Else
                        ' Calling Equals on the literal keeps a Nothing Action from throwing; it
                        ' simply counts as not Protect.
                        If Not "Protect".Equals(_IpsecPolicyInfo.Action) Then
                            _IpsecPolicyInfo.IpsecSaNo = Nothing
                        End If

                    End If
                Next


                Dim _Message As String
                Dim _xmlNsMgr As XmlNamespaceManager
                Dim _xmlDoc As XmlDocument
                Dim _xmlElements As XmlElement
                Dim _xmlParentNode As XmlNode
                Dim _xmlNodeList As XmlNodeList
                _Message = CXmlSerializeUtility.GetSerializedXml(_copy.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
                _Message = CXmlSerializeUtility.GetSerializedXml(_copy.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)


                _xmlDoc = New XmlDocument
                _xmlDoc.LoadXml(_Message)
                _xmlNsMgr = New XmlNamespaceManager(_xmlDoc.NameTable)
                _xmlNsMgr.AddNamespace("m", MessageNamespace)

                Try
                    ' The count includes policies that are not entered, since they are trimmed but
                    ' stay in the list.
                    _xmlNodeList = _xmlDoc.SelectNodes("//IpsecPolicyInfo")
                    If _xmlNodeList.Count > 0 Then
                        _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                        _xmlElements = _xmlDoc.CreateElement("ArraySize")
                        _xmlElements.InnerText = _xmlNodeList.Count.ToString
                        _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                        _Message = _xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                    End If

                Catch ex As System.Exception
                End Try

                Return _Message
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Message GetDeviceNetworkSetting_TcpSocket
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpSocket( _
                ByVal target As CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
            ) As String
            ' The TcpSocket section is serialized straight from target, with no copy, pruning or
            ' ArraySize step, and the text is returned as GetSerializedXml produced it.
            Try
                Dim _Message As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(CTcpSocket), MessageNamespace)
                Return _Message
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Message GetDeviceNetworkSetting_WebService
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDeviceNetworkSetting_WebService( _
                ByVal target As CDeviceNetworkSetting, _
                ByVal MessageNamespace As String _
            ) As String
            ' Builds the web-service fragment. It clears the verification CN on a copy, serializes
            ' the WebService section, adds ArraySize for proxy settings, and appends a second
            ' serialized block.
            Dim _xmlNodeList As XmlNodeList
            Dim _Message As String
            Dim _xmlDoc As XmlDocument = New XmlDocument

            Dim _xmlElements As XmlElement
            Dim _xmlParentNode As XmlNode
            Try
                ' CN is cleared on a copy, not on the caller's target.
                target = target.Copy()
                target.WebService.WebService.VerificationStrength.CN = Nothing
                _Message = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(CWebServiceSetting), MessageNamespace)
                _xmlDoc.LoadXml(_Message)
                ' Only ProxySetting elements directly under a ProxySettingList are counted.
                _xmlNodeList = _xmlDoc.SelectNodes("//ProxySettingList/ProxySetting")
                ' ArraySize is added only when at least one ProxySetting exists.
                If _xmlNodeList.Count > 0 Then
                    _xmlParentNode = _xmlNodeList.Item(0).ParentNode
                    _xmlElements = _xmlDoc.CreateElement("ArraySize")
                    _xmlElements.InnerText = _xmlNodeList.Count.ToString
                    _xmlParentNode.InsertBefore(_xmlElements, _xmlParentNode.FirstChild)
                End If

                ' Unlike the SNMP and TCP/IP builders, the whole document text is kept, including
                ' its root element.
                _Message = _xmlDoc.InnerXml
                ' The second block is joined to the first as plain text, so the result has more
                ' than one top-level element.
                _Message += CXmlSerializeUtility.GetSerializedXml(target, GetType(CWebDavSetting), MessageNamespace)

                Return _Message
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Function
#End Region

    End Class
End Namespace
