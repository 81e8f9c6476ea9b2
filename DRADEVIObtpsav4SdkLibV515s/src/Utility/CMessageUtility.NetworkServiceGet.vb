' Builds XML message fragments for a device's network settings by serializing parts of a
' CDeviceNetworkSetting through CXmlSerializeUtility.GetSerializedXml and then editing the result
' as a DOM or as text. The TCP/IP function works on a copy of the new settings and compares it
' with the old settings. It clears members that did not change and prunes unchanged IPsec list
' entries before serializing. A separate function serializes only the IPsec policy list, and TCP
' socket, web service, single sign-on and Windows network settings each have their own function.
' Every function that edits the DOM puts an ArraySize element, holding the count of repeated
' elements, as the first child of their parent, and every function returns Nothing when an
' exception escapes its outer Try.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Returns the inner XML of TcpipGeneral built from a copy of target, keeping only the parts
    ''' that differ from targetOld. Both arguments need TcpipGeneral set. The IPsec pruning also
    ''' removes entries from targetOld's own SA, PFS and protocol-assign lists, so the caller's old
    ''' object is changed too.
    ''' </summary>
    Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting) As String
        Dim strXmlSerial As String
        Dim nsmgr As Xml.XmlNamespaceManager
        Dim nl As Xml.XmlNodeList
        Dim xmlDoc As New Xml.XmlDocument
        Dim xe As Xml.XmlElement
        Dim n As Xml.XmlNode
        Dim newobj As CDeviceNetworkSetting
        newobj = target.Copy
        Dim xmlDocNew As New Xml.XmlDocument

        Try

            ' Each top-level TcpipGeneral section equal to its old counterpart is set to Nothing,
            ' and the Dns and Ipsec blocks below run only for sections that remain set, that is,
            ' sections that changed.
            If newobj.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                newobj.TcpipGeneral.Ipsec = Nothing
            End If

            If newobj.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                newobj.TcpipGeneral.Ipv6Address = Nothing
            End If

            If newobj.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                newobj.TcpipGeneral.Dns = Nothing
            End If

            If newobj.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                newobj.TcpipGeneral.Address = Nothing
            End If


            ' For a changed Dns, servers without a priority are stripped and unchanged
            ' sub-settings are cleared one by one; targetOld.TcpipGeneral.Dns is read here and
            ' must not be Nothing.
            If newobj.TcpipGeneral.Dns IsNot Nothing Then
                Dim iCount As Integer = newobj.TcpipGeneral.Dns.DNSServerList.Count - 1
                ' iCount walks from the last index down to 0 while k only counts passes, so a
                ' removal never shifts an entry not yet visited; with four servers where index 2
                ' has Priority equal to "", the passes check 3, then 2 (removed), then 1 and 0.
                For k As Integer = 0 To newobj.TcpipGeneral.Dns.DNSServerList.Count - 1
                    If newobj.TcpipGeneral.Dns.DNSServerList.Item(iCount).Priority.Equals("") Then
                        newobj.TcpipGeneral.Dns.DNSServerList.RemoveAt(iCount)
                    End If
                    iCount -= 1
                Next

                If newobj.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                    newobj.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                End If
                If newobj.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                    newobj.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                End If
                If newobj.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                    newobj.TcpipGeneral.Dns.Llmnr = Nothing
                End If

                If newobj.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                    newobj.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                End If
            End If

            ' For a changed Ipsec, zero-based indexes of entries that need not be sent are
            ' gathered in the three SortedLists and then removed; the sorted keys act as an
            ' ascending index set without duplicates.
            If newobj.TcpipGeneral.Ipsec IsNot Nothing Then
                Dim listOfSaNotChange As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
                Dim listOfPfsNotChange As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
                Dim listOfProtocolNotChange As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)

                ' When the old IPsec is enabled, every SA, PFS and protocol-assign entry
                ' referenced by an entered old policy is dropped from both newobj and targetOld,
                ' and Ike1 and Ike2 are cleared when unchanged.
                If targetOld.TcpipGeneral.Ipsec.IsEnable = True Then

                    If newobj.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                        newobj.TcpipGeneral.Ipsec.Ike1 = Nothing
                    End If
                    If newobj.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                        newobj.TcpipGeneral.Ipsec.Ike2 = Nothing
                    End If

                    For Each oldSetValue As CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                        If oldSetValue.IsEntry = True Then
                            Dim index As Integer
                            If oldSetValue.Action.Equals("Protect") Then
                                ' Policy numbers are one-based, so SA number 2 becomes index 1;
                                ' only Protect policies contribute an SA index.
                                index = CInt(oldSetValue.IpsecSaNo) - 1
                                ' Several policies can name the same entry, so ContainsKey stops
                                ' Add from throwing on a duplicate key and stops a second RemoveAt
                                ' of the same index.
                                If Not listOfSaNotChange.ContainsKey(index) Then
                                    listOfSaNotChange.Add(index, index)
                                End If
                            End If
                            index = CInt(oldSetValue.CorrespondencePartAddressNo) - 1
                            If Not listOfPfsNotChange.ContainsKey(index) Then
                                listOfPfsNotChange.Add(index, index)
                            End If
                            index = CInt(oldSetValue.ProtocolAssignNo) - 1
                            If Not listOfProtocolNotChange.ContainsKey(index) Then
                                listOfProtocolNotChange.Add(index, index)
                            End If
                        End If
                    Next
                    ' Removal runs from the highest index to the lowest so the lower indexes stay
                    ' valid; for keys 0 and 2 the entry at 2 goes first, then 0. Removing the same
                    ' indexes from targetOld keeps both lists aligned by position for the
                    ' comparison loops below.
                    For i As Integer = listOfSaNotChange.Count - 1 To 0 Step -1
                        newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listOfSaNotChange.Values.Item(i))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listOfSaNotChange.Values.Item(i))
                    Next
                    ' Clearing lets the same SortedLists collect the unchanged entries in the
                    ' second pass.
                    listOfSaNotChange.Clear()
                    For i As Integer = listOfPfsNotChange.Count - 1 To 0 Step -1
                        newobj.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listOfPfsNotChange.Values.Item(i))
                        targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listOfPfsNotChange.Values.Item(i))
                    Next
                    listOfPfsNotChange.Clear()
                    For i As Integer = listOfProtocolNotChange.Count - 1 To 0 Step -1
                        newobj.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listOfProtocolNotChange.Values.Item(i))
                        targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listOfProtocolNotChange.Values.Item(i))
                    Next
                    listOfProtocolNotChange.Clear()

                Else
                    newobj.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                End If
                ' Enable and the policy list are cleared whichever branch ran;
                ' GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy in this file serializes the
                ' policy list on its own.
                newobj.TcpipGeneral.Ipsec.Enable = Nothing
                newobj.TcpipGeneral.Ipsec.IpsecPolicy = Nothing


                ' For an Ike1 block that is not entered, its encryption and authentication
                ' algorithms, effective time, Diffie-Hellman group and negotiation mode are
                ' cleared.
                If newobj.TcpipGeneral.Ipsec.Ike1 IsNot Nothing Then
                    If newobj.TcpipGeneral.Ipsec.Ike1.IsEntry = False Then
                        newobj.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                    End If
                End If

                ' Ike2 clears DiffieHellman rather than DiffieHellmanGroup and has no negotiation
                ' mode cleared.
                If newobj.TcpipGeneral.Ipsec.Ike2 IsNot Nothing Then
                    If newobj.TcpipGeneral.Ipsec.Ike2.IsEntry = False Then

                        newobj.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                        newobj.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                    End If
                End If

                ' The second pass compares index i in newobj with index i in targetOld, which
                ' relies on both lists having equal length after the first-pass removals.
                ' Unchanged SAs are recorded for removal. A changed Manual SA has its
                ' exchange-auth, ESN, replay, PFS, Diffie-Hellman and algorithm members cleared,
                ' and any other key exchange value clears IpsecManual instead.
                For i As Integer = 0 To newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                    If newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i)) Then
                        listOfSaNotChange.Add(i, i)
                    Else
                        If newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).KeyExchange = "Manual" Then
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).KeyExchangeAuth = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).Esn = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).ReplayDetection = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).PerfectForwardSecrecy = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).DiffieHellman1 = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).DiffieHellman2 = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspEncryptionAlgorithmInfo = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspEncryptionAlgorithm = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspAuthAlgorithmInfo = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).EspAuthAlgorithm = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).AhAuthAlgorithm = Nothing
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).AhAuthAlgorithmInfo = Nothing
                        Else
                            newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).IpsecManual = Nothing
                        End If
                    End If
                Next

                ' PFS and protocol-assign entries are likewise compared by position and recorded
                ' only when equal.
                For i As Integer = 0 To newobj.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                    If newobj.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(i)) Then
                        listOfPfsNotChange.Add(i, i)
                    End If
                Next

                For i As Integer = 0 To newobj.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                    If newobj.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(i)) Then
                        listOfProtocolNotChange.Add(i, i)
                    End If
                Next

                ' Unchanged SAs are removed from both lists, but the PFS and protocol-assign
                ' removals below change newobj only.
                For i As Integer = listOfSaNotChange.Count - 1 To 0 Step -1
                    newobj.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listOfSaNotChange.Values.Item(i))
                    targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(listOfSaNotChange.Values.Item(i))
                Next
                listOfSaNotChange.Clear()
                For i As Integer = listOfPfsNotChange.Count - 1 To 0 Step -1
                    newobj.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(listOfPfsNotChange.Values.Item(i))
                Next
                listOfPfsNotChange.Clear()
                For i As Integer = listOfProtocolNotChange.Count - 1 To 0 Step -1
                    newobj.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(listOfProtocolNotChange.Values.Item(i))
                Next
                listOfProtocolNotChange.Clear()
            End If

            ' Only TcpipGeneral is serialized; the XML is then loaded into a DOM so that ArraySize
            ' counters can be inserted.
            strXmlSerial = CXmlSerializeUtility.GetSerializedXml(newobj.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)

            xmlDoc.LoadXml(strXmlSerial)
            nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            '1. [Array型]のDataObjectの対応。設定が複数ありうるオブジェクトの場合、要素先頭にArraySize要素を追加する
            '1-1 //AutoConfig
            Try
                ' Each array type follows the same steps. Every matching element in the document
                ' is counted, and an ArraySize holding that count is inserted as the first child
                ' of the first match's parent; three AutoConfig elements give ArraySize 3 ahead of
                ' them. Nothing is inserted when there is no match.
                nl = xmlDoc.SelectNodes("//AutoConfig")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                nl = xmlDoc.SelectNodes("//DnsSearchDomain")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                nl = xmlDoc.SelectNodes("//IkeInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                ' Only the Ike2 Diffie-Hellman list is matched by full path here, because each
                ' IpsecSaInfo's DiffieHellmanIke2 list gets its own counter in the loop below.
                nl = xmlDoc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                ' count keeps the number of IpsecSaInfo elements so that each SA's Ike2
                ' Diffie-Hellman list can be visited by position.
                Dim count As Integer = 0
                nl = xmlDoc.SelectNodes("//IpsecSaInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    count = nl.Count
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                ' The For bound is read once on entry, so reassigning count inside the loop does
                ' not change the number of passes. XPath positions are one-based, and
                ' //IpsecSaInfo[i] picks each IpsecSaInfo that is the i-th among its siblings.
                For i As Integer = 1 To count
                    nl = xmlDoc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i))
                    If nl.Count > 0 Then
                        n = nl(0).ParentNode
                        xe = xmlDoc.CreateElement("ArraySize")
                        count = nl.Count
                        xe.InnerText = nl.Count.ToString
                        n.InsertBefore(xe, n.FirstChild)
                    End If
                Next
                nl = xmlDoc.SelectNodes("//PfsInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                nl = xmlDoc.SelectNodes("//ProtocolAssignInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                nl = xmlDoc.SelectNodes("//IpsecPolicyInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If

                ' InnerXml drops the TcpipGeneral wrapper, leaving only its children as text for
                ' the string edits below.
                strXmlSerial = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml

                ' These are plain string replacements and hit every occurrence, including
                ' substrings. The rename runs first so that the ServerList wrapper added on the
                ' next line is not itself renamed to Server. The wrapper's ArraySize is the
                ' number of servers present.
                strXmlSerial = strXmlSerial.Replace("ServerList", "Server")
                strXmlSerial = strXmlSerial.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(newobj.TcpipGeneral.Dns Is Nothing, 0, newobj.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                ' Closing the wrapper just before </Dns> makes ServerList enclose whatever follows
                ' DnsSearchDomainList inside Dns. With two servers left after the Priority filter,
                ' the text reads </DnsSearchDomainList><ServerList><ArraySize>2</ArraySize>
                ' followed by the Server elements, then </ServerList></Dns>.
                strXmlSerial = strXmlSerial.Replace("</Dns>", "</ServerList></Dns>")
            Catch ex As Exception
            End Try


            ' If the inner block threw, strXmlSerial holds the last value assigned before the
            ' failure, for example the serialized document with none of the edits above.
            Return strXmlSerial
        Catch ex As Exception
            Return Nothing
        Finally
            ' The DOM references are dropped whether the function returns a string or Nothing.
            nl = Nothing
            n = Nothing
            xmlDoc = Nothing
        End Try
    End Function

    '// -- TCP/IPポリシー設定のシリアライズ処理(※IPsec用)
    Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting) As String

        '// -- インタフェースの引数で渡される営業層の設定オブジェクトのインスタンスはシリアライズ用の内部メソッドからコピーする
        Dim newobj As CDeviceNetworkSetting
        newobj = target.Copy

        ' Clearing these sections leaves the IPsec policy list as the main content to serialize;
        ' newobj.TcpipGeneral.Ipsec and its IpsecPolicy must be set, or the exception makes the
        ' function return Nothing.
        Try
            '// -- 共通部分はnothingにする
            newobj.TcpipGeneral.Ipv6Enable = Nothing
            newobj.TcpipGeneral.Ipv6Address = Nothing
            newobj.TcpipGeneral.Dns = Nothing
            newobj.TcpipGeneral.Address = Nothing
            newobj.TcpipGeneral.Ipsec.Ike = Nothing
            newobj.TcpipGeneral.Ipsec.Ike1 = Nothing
            newobj.TcpipGeneral.Ipsec.Ike2 = Nothing
            newobj.TcpipGeneral.Ipsec.IpsecSa = Nothing
            newobj.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
            newobj.TcpipGeneral.Ipsec.ProtocolAssign = Nothing


            '// -- Entryの設定がパラメータで渡されている箇所はno設定に変換
            For Each item As CIpsecPolicyInfo In newobj.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                ' A policy that is not entered has the six fields below cleared, while an entered
                ' policy keeps them.
                If item.IsEntry = False Then
                    item.Action = Nothing
                    item.CorrespondencePartAddressNo = Nothing
                    item.Detection = Nothing
                    item.IpsecSaNo = Nothing
                    item.Name = Nothing
                    item.ProtocolAssignNo = Nothing
                Else
                    ' The literal comes first so that an Action of Nothing compares as not Protect
                    ' instead of throwing; only Protect policies keep IpsecSaNo.
                    If Not "Protect".Equals(item.Action) Then
                        item.IpsecSaNo = Nothing
                    End If
                End If
            Next

            '// -- シリアライズ処理
            Dim strXmlSerial As String = CXmlSerializeUtility.GetSerializedXml(newobj.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
            strXmlSerial = CXmlSerializeUtility.GetSerializedXml(newobj.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(strXmlSerial)
            Dim nsmgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            '// -- IPsecPolicy
            Dim nl As Xml.XmlNodeList
            Dim n As Xml.XmlNode
            Dim xe As Xml.XmlElement
            Try
                ' ArraySize is added, and the result is cut down to TcpipGeneral's inner XML, only
                ' when at least one policy exists. With no policies, or if this block throws, the
                ' full string from GetSerializedXml is returned.
                nl = xmlDoc.SelectNodes("//IpsecPolicyInfo")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                    strXmlSerial = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                End If
            Catch ex As Exception
            End Try
            Return strXmlSerial
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Serializes target.TcpSocket without any DOM edits, and any exception yields Nothing.
    ''' </summary>
    Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            Dim strXmlSerial As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(CTcpSocket), MessageNamespace)
            Return strXmlSerial
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the web service XML with a ProxySetting ArraySize, followed by a second serialized
    ''' fragment produced from the copied target, joined as one string.
    ''' </summary>
    Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim nl As System.Xml.XmlNodeList
        Dim strXmlSerial As String
        Dim xmlDoc As New Xml.XmlDocument
        Dim xe As Xml.XmlElement
        Dim n As Xml.XmlNode
        Try
            ' This clears CN on a copy, not on the object passed in.
            target = target.Copy()
            ' The copy must have WebService.WebService.VerificationStrength set, or the exception
            ' makes the function return Nothing.
            target.WebService.WebService.VerificationStrength.CN = Nothing
            strXmlSerial = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(CWebServiceSetting), MessageNamespace)
            xmlDoc.LoadXml(strXmlSerial)
            nl = xmlDoc.SelectNodes("//ProxySettingList/ProxySetting")
            ' ArraySize is added only when at least one ProxySetting exists.
            If nl.Count > 0 Then
                n = nl(0).ParentNode
                xe = xmlDoc.CreateElement("ArraySize")
                xe.InnerText = nl.Count.ToString
                n.InsertBefore(xe, n.FirstChild)
            End If
            ' A document's InnerXml is its whole markup, so this fragment keeps its root element,
            ' unlike the TcpipGeneral and WindowsNetwork functions, which return only the inner
            ' content.
            strXmlSerial = xmlDoc.InnerXml
            strXmlSerial &= CXmlSerializeUtility.GetSerializedXml(target, GetType(CWebDavSetting), MessageNamespace)

            Return strXmlSerial
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Serializes target.SingleSignOnService, adds a SecurityContext ArraySize, then appends
    ''' another serialization of target using CSingleSignOnService as the type. target is not
    ''' modified here.
    ''' </summary>
    Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim nl As System.Xml.XmlNodeList
        Dim strXmlSerial As String
        Dim xmlDoc As New Xml.XmlDocument
        Dim xe As Xml.XmlElement
        Dim n As Xml.XmlNode
        Try
            strXmlSerial = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(CSingleSignOnService), MessageNamespace)
            xmlDoc.LoadXml(strXmlSerial)
            nl = xmlDoc.SelectNodes("//SecurityContextList/SecurityContext")
            ' ArraySize is added only when at least one SecurityContext element exists.
            If nl.Count > 0 Then
                n = nl(0).ParentNode
                xe = xmlDoc.CreateElement("ArraySize")
                xe.InnerText = nl.Count.ToString
                n.InsertBefore(xe, n.FirstChild)
            End If
            ' The whole-document markup, root element included, becomes the first part of the
            ' returned string.
            strXmlSerial = xmlDoc.InnerXml
            strXmlSerial &= CXmlSerializeUtility.GetSerializedXml(target, GetType(CSingleSignOnService), MessageNamespace)

            Return strXmlSerial
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the children of WindowsNetwork as text, with ArraySize counters for the SmbPrinter
    ''' and Server lists and with WinsServerList renamed to ServerList.
    ''' </summary>
    Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim nl As System.Xml.XmlNodeList
        Dim strXmlSerial As String
        Dim xmlDoc As New Xml.XmlDocument
        Dim xe As Xml.XmlElement
        Dim n As Xml.XmlNode
        Try
            strXmlSerial = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(CWindowsNetwork), MessageNamespace)
            xmlDoc.LoadXml(strXmlSerial)

            Dim nsmgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            '1. [Array型]のDataObjectの対応。設定が複数ありうるオブジェクトの場合、要素先頭にArraySize要素を追加する
            Try
                '1-4 //Smb/SmbPrinter
                nl = xmlDoc.SelectNodes("//SmbPrinter")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If
                '1-1 //Server
                nl = xmlDoc.SelectNodes("//Server")
                If nl.Count > 0 Then
                    n = nl(0).ParentNode
                    xe = xmlDoc.CreateElement("ArraySize")
                    xe.InnerText = nl.Count.ToString
                    n.InsertBefore(xe, n.FirstChild)
                End If

                ' The rename runs on text after the DOM edits, so the XPath above still sees the
                ' serialized name; it replaces every occurrence of the substring, in opening and
                ' closing tags alike.
                strXmlSerial = xmlDoc.SelectSingleNode("//WindowsNetwork").InnerXml
                strXmlSerial = strXmlSerial.Replace("WinsServerList", "ServerList")
            Catch ex As Exception
            End Try
            ' If the inner block throws before the InnerXml step, the serialized XML without these
            ' edits, root element included, is returned instead of the inner content.
            Return strXmlSerial
        Catch ex As Exception
            Return Nothing
        Finally
            nl = Nothing
            n = Nothing
            xmlDoc = Nothing
        End Try
    End Function

End Class
End Namespace
