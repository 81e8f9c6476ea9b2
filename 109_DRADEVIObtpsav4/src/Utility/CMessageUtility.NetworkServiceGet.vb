' Builds the XML fragments that carry a device's network settings (SNMP, TCP/IP general, IPsec
' policy, TCP socket and web service) by clearing unwanted members to Nothing and then
' serializing. Most methods edit the object returned by target.Copy, serialize one section through
' CXmlSerializeUtility.GetSerializedXml and reparse it into an XmlDocument. There they insert
' ArraySize elements holding the count of each repeated element, then return the inner XML of the
' section's root. The TCP/IP method compares against targetOld so that only changed parts remain,
' and it also removes IPsec list entries from targetOld itself. The IPsec policy table is cleared
' there and built separately by the policy method. Every method returns Nothing when an exception
' reaches its outer handler.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Imports DataConvertV54
Imports System.Windows.Forms
Imports System.Xml
Imports System.Collections.Generic

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Network Setting"

        ''' <summary>
        ''' 機械のネットワーク設定情報を返します。
        ''' </summary>
        ''' <param name="target">機械のネットワーク設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>機械のネットワーク設定情報</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Overloads Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
            '-----------------------------------------------------------------------
            'メッセージを生成する前に制御対象設定項目より制御対象を抽出する
            'The control object is extracted from the control object setting item before generating a message
            '-----------------------------------------------------------------------
            Dim serializedXml As String
            Dim doc As New XmlDocument
            Dim xns As XmlNamespaceManager
            Dim TargetNodes As XmlNodeList
            Dim parentNode As XmlNode
            Dim elementNode As XmlElement
            Dim deviceNetworkSetting As CDeviceNetworkSetting
            ' All later clearing is done on the object returned by target.Copy, not on target
            ' itself, and that copy is what gets serialized.
            deviceNetworkSetting = target.Copy

            Try
                'v1/v2c/v3の切り替え情報は送信しない
                '高セキュリティモードかどうかでcommunityとUserの要素を切り替える
                If IsSecurityHigh = True Then
                    ' In high-security mode EnableSnmpV1V2 is set to Nothing before serialization;
                    ' otherwise it keeps whatever value the copy holds.
                    deviceNetworkSetting.Snmp.EnableSnmpV1V2 = Nothing
                End If
                Dim i As Integer
                ' Walks every SNMP user and sets a password to Nothing when its matching IsEnable
                ' flag is False, so only passwords flagged as enabled reach the serializer; an
                ' empty UserList skips the loop.
                For i = 0 To deviceNetworkSetting.Snmp.UserList.Count - 1
                    With deviceNetworkSetting.Snmp.UserList.Item(i)
                        If Not .IsEnableAuthPassword Then
                            .AuthPassword = Nothing
                        End If
                        If Not .IsEnablePrivacyPassword Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next
                ' Only the Snmp member is serialized, in the message namespace; the text is
                ' reparsed below so array counts can be inserted into it.
                serializedXml = CXmlSerializeUtility.GetSerializedXml(deviceNetworkSetting.Snmp, GetType(CSnmp), MessageNamespace)

                doc.LoadXml(serializedXml)
                xns = New XmlNamespaceManager(doc.NameTable)
                xns.AddNamespace("m", MessageNamespace)

                ' Failures in this inner block are swallowed, and serializedXml keeps the full
                ' serialized Snmp XML from above, without ArraySize and with the outer Snmp
                ' element still present; that text is what gets returned.
                Try
                    'ArraySize 追加
                    TargetNodes = doc.SelectNodes("//Community")
                    ' ArraySize counts every Community element in the whole document and is
                    ' inserted as the first child of the first one's parent; three Community
                    ' elements give <ArraySize>3</ArraySize> ahead of them, and none adds nothing.
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    ' User elements get their own count by the same pattern, independent of the
                    ' Community count; the inner XML of the Snmp element is then taken as the
                    ' result.
                    TargetNodes = doc.SelectNodes("//User")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    'Snmp の下の構造部分だけを返す
                    serializedXml = doc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception
                End Try

                ' This is the Snmp element's inner XML when the inner block succeeded; copying,
                ' serializing or loading failures land in the outer handler, which returns
                ' Nothing.
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                TargetNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 機械のネットワーク設定情報 TCP/IP(汎用設定) を返します。
        ''' </summary>
        ''' <param name="target">機械のネットワーク設定情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>機械のネットワーク設定情報</returns>
        ''' <remarks></remarks>
        ''' <history></history>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String
            '-----------------------------------------------------------------------
            'メッセージを生成する前に制御対象設定項目より制御対象を抽出する
            'The control object is extracted from the control object setting item before generating a message
            '-----------------------------------------------------------------------
            Dim serializedXml As String
            Dim doc As New XmlDocument
            Dim xns As XmlNamespaceManager
            Dim TargetNodes As XmlNodeList
            Dim parentNode As XmlNode
            Dim elementNode As XmlElement
            Dim deviceNetworkSetting As CDeviceNetworkSetting
            ' Edits go to the copy, but targetOld is modified directly further down when matching
            ' IPsec list entries are removed from it.
            deviceNetworkSetting = target.Copy
            Dim xmlIpsecDoc As New XmlDocument

            Dim i As Integer
            Dim k As Integer
            ' Each list maps an index to itself; SortedList keeps keys ascending and rejects
            ' duplicate keys, so the removal loops can walk Values from the end and delete higher
            ' indexes first.
            Dim SaRemove As SortedList(Of Integer, Integer)                 'Sa情報のリスト
            Dim CorrespondenceRemove As SortedList(Of Integer, Integer)     '対向リスト
            Dim ProtcolRemove As SortedList(Of Integer, Integer)            'プロトコル情報のリスト
            'Ike1 IkeのPriorityIndex
            'Ike2 IpsecSa.IkeのPriorityIndex
            'Ipsec Ipsec.Sa
            'CorrespondenceArtAddress 対向機器のアドレス情報
            'ProtocolAssign プロトコル

            Dim curCount As Integer
            'ポリシーテーブル情報
            Dim Policy As CIpsecPolicyInfo

            Try
                'IPSecの変更がなければnull
                If deviceNetworkSetting.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    deviceNetworkSetting.TcpipGeneral.Ipsec = Nothing
                End If
                'IPv6アドレスの変更がなければnull
                If deviceNetworkSetting.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    deviceNetworkSetting.TcpipGeneral.Ipv6Address = Nothing
                End If
                'DNSの変更がなければnull
                If deviceNetworkSetting.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    deviceNetworkSetting.TcpipGeneral.Dns = Nothing
                End If

                'IPv4アドレスの変更がなければnull
                If deviceNetworkSetting.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    deviceNetworkSetting.TcpipGeneral.Address = Nothing
                End If

                'Dns.DnsServerList の空の項目を削除
                If deviceNetworkSetting.TcpipGeneral.Dns IsNot Nothing Then
                    'DNSサーバのリストの項目が空になっている場合
                    curCount = deviceNetworkSetting.TcpipGeneral.Dns.DNSServerList.Count - 1
                    ' Walks DNSServerList from the last index down, with curCount tracking the
                    ' position, and removes entries whose Priority is empty; going backward keeps
                    ' lower indexes valid. Example: priorities 1, empty, 2 give index 2 kept, 1
                    ' removed and 0 kept, leaving two servers.
                    For i = 0 To deviceNetworkSetting.TcpipGeneral.Dns.DNSServerList.Count - 1
                        If deviceNetworkSetting.TcpipGeneral.Dns.DNSServerList.Item(curCount).Priority.Equals("") Then
                            deviceNetworkSetting.TcpipGeneral.Dns.DNSServerList.RemoveAt(curCount)
                        End If
                        curCount = curCount - 1
                    Next
                    '内容に変更がない場合は削除
                    If deviceNetworkSetting.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) Then
                        ' Within a changed Dns section, the sub-settings are still compared one by
                        ' one against targetOld's Dns, so only those that differ survive.
                        deviceNetworkSetting.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
                    End If

                    If deviceNetworkSetting.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) Then
                        deviceNetworkSetting.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
                    End If

                    '20140313
                    If deviceNetworkSetting.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) Then
                        deviceNetworkSetting.TcpipGeneral.Dns.Llmnr = Nothing
                    End If

                    '20140313
                    '内容に変更がない場合は削除
                    If deviceNetworkSetting.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) Then
                        deviceNetworkSetting.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
                    End If
                End If

                'IPSec
                If deviceNetworkSetting.TcpipGeneral.Ipsec IsNot Nothing Then
                    ' Fresh index sets for each call, holding the positions of list entries to
                    ' drop.
                    SaRemove = New SortedList(Of Integer, Integer)
                    CorrespondenceRemove = New SortedList(Of Integer, Integer)
                    ProtcolRemove = New SortedList(Of Integer, Integer)

                    ' When IPsec was enabled in the old settings, an unchanged Ike1 or Ike2 is
                    ' cleared, and the entries referenced by the old registered policies are
                    ' removed.
                    If targetOld.TcpipGeneral.Ipsec.IsEnable Then
                        'Ike 1 -1
                        If deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) Then
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1 = Nothing
                        End If

                        'Ike 2 -1
                        If deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) Then
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2 = Nothing
                        End If

                        ' Collects zero-based indexes from each registered old policy: the SA
                        ' number only when Action is Protect, and the correspondence address and
                        ' protocol numbers for every registered policy. Numbers are one-based, so
                        ' SA number 3 marks index 2, and a number shared by several policies is
                        ' recorded once.
                        For Each Policy In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                            If Policy.IsEntry Then
                                If Policy.Action.Equals("Protect") Then
                                    'IPSec.Sa 1 -1
                                    k = CInt(Policy.IpsecSaNo) - 1
                                    If Not SaRemove.ContainsKey(k) Then
                                        SaRemove.Add(k, k)
                                    End If
                                End If
                                'IPSec.CorrespondencePartAddress 1 -1
                                k = CInt(Policy.CorrespondencePartAddressNo) - 1
                                If Not CorrespondenceRemove.ContainsKey(k) Then
                                    CorrespondenceRemove.Add(k, k)
                                End If

                                'IPSec.ProtocolAssign 1 -1
                                k = CInt(Policy.ProtocolAssignNo) - 1
                                If Not ProtcolRemove.ContainsKey(k) Then
                                    ProtcolRemove.Add(k, k)
                                End If
                            End If
                        Next

                        ' Removes the collected indexes from both the new and the old lists,
                        ' highest first, so the two lists stay aligned index for index for the
                        ' pairwise comparisons below. Example: SA numbers 1 and 3 give keys 0 and
                        ' 2, so index 2 goes first, then 0.
                        For i = SaRemove.Count - 1 To 0 Step -1
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(SaRemove.Values(i))
                            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(SaRemove.Values(i))
                        Next
                        ' Emptied so that the same list can collect unchanged-entry indexes below
                        ' without a duplicate-key exception from Add.
                        SaRemove.Clear()
                        For i = CorrespondenceRemove.Count - 1 To 0 Step -1
                            deviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(CorrespondenceRemove.Values(i))
                            targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(CorrespondenceRemove.Values(i))
                        Next
                        CorrespondenceRemove.Clear()
                        For i = ProtcolRemove.Count - 1 To 0 Step -1
                            deviceNetworkSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ProtcolRemove.Values(i))
                            targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ProtcolRemove.Values(i))
                        Next
                        ProtcolRemove.Clear()
                    Else
                        'IPSecオフの場合 IPSecPolicy　は変更を送らない
                        deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

                    End If

                    ' Enable and IpsecPolicy are cleared whatever the old state was; the policy
                    ' table is serialized by GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy.
                    deviceNetworkSetting.TcpipGeneral.Ipsec.Enable = Nothing
                    deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy = Nothing
                    '未登録であれば削除


                    If deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1 IsNot Nothing Then
                        ' An Ike1 whose IsEntry is False keeps its other members but loses
                        ' EncryptionAlgorithmInfo, EspAuthAlgorithmInfo, EffectiveTime,
                        ' DiffieHellmanGroup and NegotiationMode.
                        If Not deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.IsEntry Then

                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing
                        End If

                    End If

                    If deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2 IsNot Nothing Then
                        ' Ike2 follows the same rule, with DiffieHellman cleared in place of the
                        ' group and negotiation mode.
                        If Not deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2.IsEntry Then

                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
                            deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
                        End If

                    End If

                    ' Compares each SA with the old SA at the same index, which relies on both
                    ' lists still being aligned after the removals above; if the new list is
                    ' longer, Item(i) throws and the method returns Nothing. Unchanged SAs are
                    ' marked for removal. For a changed SA, Manual key exchange clears the
                    ' IKE-related members and the Esp and Ah algorithm members, and any other key
                    ' exchange clears IpsecManual.
                    For i = 0 To deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
                        '鍵交換方式に応じて不要なタグを送らない
                        If deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).Equals( _
                           targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i)) Then
                            'IPSec.Sa
                            SaRemove.Add(i, i)
                        ElseIf deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchange = "Manual" Then
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchangeAuth = Nothing 'KeyExchangeAuth     Ike/ManualKey
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Esn = Nothing  'Esn                Ike
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).ReplayDetection = Nothing 'ReplayDetection    Ike
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).PerfectForwardSecrecy = Nothing 'PerfectForwardSecrecy   Ike
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman1 = Nothing  'DiffieHellman1      Ike
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman2 = Nothing  'DiffieHellman2      Ike
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithmInfo = Nothing 'espEncryptionAlgorithmInfo   hex8Size
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithm = Nothing  'espEncryptionAlgorithm  hex8Size
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithmInfo = Nothing   'espAuthAlgorithmInfo      enumerated
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithm = Nothing   'espAuthAlgorithm   enumerated
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithm = Nothing   'ahAuthAlgorithm     enumerated
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithmInfo = Nothing   'ahAuthAlgorithmInfo  enumerated
                        Else
                            'IPSec.Sa.IpsecManual
                            deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Item(i).IpsecManual = Nothing
                        End If
                    Next

                    ' Correspondence addresses and protocol assignments that equal the old entry
                    ' at the same index are marked for removal.
                    For i = 0 To deviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
                        'IPSec.CorrespondencePartAddress
                        If deviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(i).Equals( _
                           targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Item(i)) Then
                            CorrespondenceRemove.Add(i, i)
                        End If
                    Next

                    For i = 0 To deviceNetworkSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1
                        'IPSec.ProtocolAssign Deviceに登録されている分を削除
                        If deviceNetworkSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(i).Equals( _
                           targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Item(i)) Then
                            ProtcolRemove.Add(i, i)
                        End If
                    Next

                    'Deviceに登録されている分を削除
                    For i = SaRemove.Count - 1 To 0 Step -1
                        ' Unchanged SAs are removed from both lists, highest index first; the
                        ' correspondence and protocol entries below are removed from the new list
                        ' only.
                        deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(SaRemove.Values(i))
                        targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(SaRemove.Values(i))
                    Next
                    'Deviceに登録されている分を削除
                    SaRemove.Clear()
                    For i = CorrespondenceRemove.Count - 1 To 0 Step -1
                        deviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(CorrespondenceRemove.Values(i))
                    Next
                    'Deviceに登録されている分を削除
                    CorrespondenceRemove.Clear()
                    For i = ProtcolRemove.Count - 1 To 0 Step -1
                        deviceNetworkSetting.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ProtcolRemove.Values(i))
                    Next
                    'Deviceに登録されている分を削除
                    ProtcolRemove.Clear()

                End If '  deviceNetworkSetting.TcpipGeneral.Ipsec IsNot Nothing Then

                ' The trimmed TcpipGeneral is serialized and reparsed so that ArraySize counts can
                ' be inserted.
                serializedXml = CXmlSerializeUtility.GetSerializedXml(deviceNetworkSetting.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
                doc.LoadXml(serializedXml)
                xns = New XmlNamespaceManager(doc.NameTable)
                xns.AddNamespace("m", MessageNamespace)

                ' As in the SNMP method, failures here are swallowed and serializedXml keeps its
                ' last value: the full serialized XML, or the inner XML if the failure came during
                ' the text replacements.
                Try
                    'ArraySize 追加
                    TargetNodes = doc.SelectNodes("//AutoConfig")
                    ' Each ArraySize counts every matching element in the whole document and is
                    ' placed first under the first match's parent; two AutoConfig elements give
                    ' <ArraySize>2</ArraySize>.
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    TargetNodes = doc.SelectNodes("//DnsSearchDomain")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    TargetNodes = doc.SelectNodes("//IkeInfo")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    'Ike2
                    TargetNodes = doc.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
                    ' Only Diffie-Hellman entries under Ike2 are counted here; those under each SA
                    ' are counted per SA in the loop below.
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    ' Stays 0 when no IpsecSaInfo exists, so the per-SA loop then makes no passes.
                    Dim IpsecSaInfoCount As Integer = 0
                    TargetNodes = doc.SelectNodes("//IpsecSaInfo")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")

                        'IpsecSaInfo.DiffieHellmanIke2.DHGroup用
                        IpsecSaInfoCount = TargetNodes.Count

                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    ' XPath positions are one-based, so i starts at 1, and IpsecSaInfo[i] picks
                    ' the i-th IpsecSaInfo child of its parent, giving each SA's Diffie-Hellman
                    ' list its own count. The For bound is fixed when the loop starts, so
                    ' assigning IpsecSaInfoCount inside the loop does not change the number of
                    ' passes.
                    For i = 1 To IpsecSaInfoCount
                        TargetNodes = doc.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i))
                        If TargetNodes.Count > 0 Then
                            parentNode = TargetNodes(0).ParentNode
                            elementNode = doc.CreateElement("ArraySize")
                            IpsecSaInfoCount = TargetNodes.Count
                            elementNode.InnerText = TargetNodes.Count.ToString
                            parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                        End If
                    Next


                    ' PfsInfo, ProtocolAssignInfo and IpsecPolicyInfo are counted the same way;
                    ' the removals above mean only entries still in the new settings are counted.
                    TargetNodes = doc.SelectNodes("//PfsInfo")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    TargetNodes = doc.SelectNodes("//ProtocolAssignInfo")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    TargetNodes = doc.SelectNodes("//IpsecPolicyInfo")
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                    End If

                    serializedXml = doc.SelectSingleNode("//TcpipGeneral").InnerXml

                    ' Every occurrence of the text ServerList, whether in tags or values, is
                    ' renamed to Server first; the wrapper is inserted only afterwards so that it
                    ' keeps the name ServerList.
                    serializedXml = serializedXml.Replace("ServerList", "Server")
                    ' A new ServerList wrapper opens straight after the search domain list. Its
                    ' size is the number of DNS servers left after the empty ones
                    ' were removed above.
                    serializedXml = serializedXml.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(deviceNetworkSetting.TcpipGeneral.Dns Is Nothing, 0, deviceNetworkSetting.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
                    ' Closes the wrapper just before the Dns end tag, so the server entries that
                    ' follow the search domain list end up inside it.
                    serializedXml = serializedXml.Replace("</Dns>", "</ServerList></Dns>")
                Catch ex As Exception
                End Try

                ' Returns the rewritten inner XML, or after an inner failure the last value held;
                ' failures outside the inner block return Nothing.
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            Finally
                TargetNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the IPsec policy part of TcpipGeneral on its own: the other listed sections of
        ''' the copy are cleared, and each policy is cut down to the fields its state calls for
        ''' before serialization.
        ''' </summary>
        Public Overloads Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String
            Dim serializedXml As String
            Dim deviceNetworkSetting As CDeviceNetworkSetting
            deviceNetworkSetting = target.Copy
            Dim xns As XmlNamespaceManager
            Dim TargetNodes As XmlNodeList
            Dim doc As XmlDocument
            Dim elementNode As XmlElement
            Dim parentNode As XmlNode
            Try
                'IPSecPolicy 以外は削除
                deviceNetworkSetting.TcpipGeneral.Ipv6Enable = Nothing
                deviceNetworkSetting.TcpipGeneral.Ipv6Address = Nothing
                deviceNetworkSetting.TcpipGeneral.Dns = Nothing
                deviceNetworkSetting.TcpipGeneral.Address = Nothing
                ' Inside Ipsec every member listed here is cleared; members not named, such as
                ' IpsecPolicy and Enable, stay as they were copied.
                deviceNetworkSetting.TcpipGeneral.Ipsec.Ike = Nothing
                deviceNetworkSetting.TcpipGeneral.Ipsec.Ike1 = Nothing
                deviceNetworkSetting.TcpipGeneral.Ipsec.Ike2 = Nothing
                deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecSa = Nothing
                deviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
                deviceNetworkSetting.TcpipGeneral.Ipsec.ProtocolAssign = Nothing
                Dim Policy As CIpsecPolicyInfo

                ' A registered policy keeps its fields but drops IpsecSaNo unless Action is
                ' Protect; comparing from the literal means a Nothing Action also counts as not
                ' Protect. An unregistered policy has all six listed fields cleared.
                For Each Policy In deviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList
                    If Policy.IsEntry Then
                        If Not "Protect".Equals(Policy.Action) Then
                            Policy.IpsecSaNo = Nothing
                        End If
                    Else
                        Policy.Action = Nothing
                        Policy.CorrespondencePartAddressNo = Nothing
                        Policy.Detection = Nothing
                        Policy.IpsecSaNo = Nothing
                        Policy.Name = Nothing
                        Policy.ProtocolAssignNo = Nothing
                    End If
                Next

                serializedXml = CXmlSerializeUtility.GetSerializedXml(deviceNetworkSetting.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)

                serializedXml = CXmlSerializeUtility.GetSerializedXml(deviceNetworkSetting.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
                doc = New XmlDocument
                doc.LoadXml(serializedXml)
                xns = New XmlNamespaceManager(doc.NameTable)
                xns.AddNamespace("m", MessageNamespace)

                Try
                    'ArraySize 追加
                    TargetNodes = doc.SelectNodes("//IpsecPolicyInfo")
                    ' ArraySize is inserted and the inner XML taken only when at least one
                    ' IpsecPolicyInfo exists; with none, the full serialized TcpipGeneral, outer
                    ' element included, is returned unchanged.
                    If TargetNodes.Count > 0 Then
                        parentNode = TargetNodes(0).ParentNode
                        elementNode = doc.CreateElement("ArraySize")
                        elementNode.InnerText = TargetNodes.Count.ToString
                        parentNode.InsertBefore(elementNode, parentNode.FirstChild)
                        serializedXml = doc.SelectSingleNode("//TcpipGeneral").InnerXml
                    End If

                Catch ex As Exception
                End Try
                ' Inner failures are swallowed, so the full serialized XML is returned; outer
                ' failures return Nothing.
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Overloads Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '-----------------------------------------------------------------------
            'メッセージを生成する前に制御対象設定項目より制御対象を抽出する
            'The control object is extracted from the control object setting item before generating a message
            '-----------------------------------------------------------------------
            Try
                ' Serializes target.TcpSocket directly, with no copy, no clearing and no ArraySize
                ' step; any exception gives Nothing.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(CTcpSocket), MessageNamespace)

                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Overloads Shared Function GetDeviceNetworkSetting_WebService(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '-----------------------------------------------------------------------
            'メッセージを生成する前に制御対象設定項目より制御対象を抽出する
            'The control object is extracted from the control object setting item before generating a message
            '-----------------------------------------------------------------------
            Dim serializedXml As String
            Dim doc As New XmlDocument
            Dim TargetNodes As XmlNodeList
            Dim ParentNode As XmlNode
            Dim ElementNode As XmlElement

            Try
                '20130425 OFFは送らないため
                Dim webServiceTarget As CDeviceNetworkSetting = target.Copy
                ' CN is cleared on the copy only, before the WebService member is serialized.
                webServiceTarget.WebService.WebService.VerificationStrength.CN = Nothing
                serializedXml = CXmlSerializeUtility.GetSerializedXml(webServiceTarget.WebService, GetType(CWebServiceSetting), MessageNamespace)
                doc.LoadXml(serializedXml)

                ' Counts only ProxySetting elements that are direct children of a
                ' ProxySettingList; the count goes first inside that list, so two proxies give
                ' <ArraySize>2</ArraySize>.
                TargetNodes = doc.SelectNodes("//ProxySettingList/ProxySetting")

                ' ArraySize is added only when at least one ProxySetting exists.
                If TargetNodes.Count > 0 Then
                    ParentNode = TargetNodes(0).ParentNode
                    ElementNode = doc.CreateElement("ArraySize")
                    ElementNode.InnerText = TargetNodes.Count.ToString
                    ParentNode.InsertBefore(ElementNode, ParentNode.FirstChild)
                End If
                ' Unlike the other methods, this keeps the whole document's XML, including its
                ' root element, rather than only the root's inner XML.
                serializedXml = doc.InnerXml

                ' Appends the output of a second serialization, of target with type
                ' CWebDavSetting, directly after the web service XML, so the returned string is
                ' two fragments joined back to back.
                serializedXml = serializedXml & CXmlSerializeUtility.GetSerializedXml(target, GetType(CWebDavSetting), MessageNamespace)
                Return serializedXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
#End Region


    End Class
End Namespace
