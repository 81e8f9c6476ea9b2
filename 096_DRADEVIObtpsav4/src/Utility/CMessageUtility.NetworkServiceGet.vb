' Builds XML message fragments for a device's network settings, one function per area: SNMP,
' TCP/IP general settings, the IPsec policy list, TCP socket and web service. Each function works
' on target.Copy() and sets to Nothing the parts it does not want to send, then serializes them
' with CXmlSerializeUtility.GetSerializedXml. It then loads the text into an XmlDocument and puts
' an ArraySize element, holding the count of repeated elements, in front of each repeated group.
' The TCP/IP functions compare against targetOld so that only changed sections keep values. Any
' exception in the outer block makes a function return Nothing.
Option Explicit On


Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace Utility

  Partial Public Class CMessageUtility

#Region "メッセージ変換"

    ''' <summary>
    ''' Contents List
    ''' </summary>
    ''' <param name="target">
    ''' 設定クラス
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
      Dim xdoc As New XmlDocument
      Dim nsmgr As XmlNamespaceManager
      Dim node As XmlNodeList
      Dim msg As String
      Dim New_Target As CDeviceNetworkSetting
      Dim Element As XmlElement
      Dim Endnode As XmlNode

      'SNMP
      New_Target = target.Copy()

      Try

        ' In high-security mode the SNMP v1/v2 switch is set to Nothing on the copy before
        ' serialization, so the caller's setting object is not the one changed here.
        If IsSecurityHigh = True Then
          New_Target.Snmp.EnableSnmpV1V2 = Nothing
        End If

        ' Each SNMP user's authentication and privacy passwords are cleared when their matching
        ' enable flag is False, so disabled passwords are serialized as Nothing.
        For ic As Integer = 0 To New_Target.Snmp.UserList.Count - 1
          Dim paraSnmpUser As CSnmpUser
          paraSnmpUser = New_Target.Snmp.UserList(ic)

          If paraSnmpUser.IsEnableAuthPassword = False Then
            paraSnmpUser.AuthPassword = Nothing
          End If
          If paraSnmpUser.IsEnablePrivacyPassword = False Then
            paraSnmpUser.PrivacyPassword = Nothing
          End If

        Next
        ' Any failure from here on, such as Snmp or UserList being Nothing or the text not loading
        ' as XML, is caught by the outer Catch and gives Nothing.
        msg = CXmlSerializeUtility.GetSerializedXml(New_Target.Snmp, GetType(CSnmp), MessageNamespace)
        xdoc.LoadXml(msg)

        nsmgr = New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
          'Community
          node = xdoc.SelectNodes("//Community")
          ' SelectNodes("//Community") counts matches anywhere in the document, but the ArraySize
          ' element goes only under the parent of the first match. For example, three Community
          ' elements insert <ArraySize>3</ArraySize> as that parent's first child.
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If
          'User
          node = xdoc.SelectNodes("//User")
          ' Same ArraySize step for User entries. If the list is empty nothing is inserted, and no
          ' ArraySize tag appears.
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          ' InnerXml of the Snmp element drops the Snmp wrapper tag itself and returns only its
          ' children.
          msg = xdoc.SelectSingleNode("//Snmp").InnerXml

        Catch ex As Exception

        End Try

        ' If the inner Try swallowed an exception, msg still holds the full serialized text from
        ' the serializer call, with its wrapper, instead of the trimmed inner XML.
        Return msg

      Catch ex As Exception
        Return Nothing
      Finally
        node = Nothing
        Endnode = Nothing
        xdoc = Nothing
      End Try

    End Function

    ''' <summary>
    ''' Contents List
    ''' </summary>
    ''' <param name="target">
    ''' 設定クラス
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, _
        ByVal targetOld As CDeviceNetworkSetting _
        ) As String
      Dim xdoc As New XmlDocument
      Dim xdoc_gera As New XmlDocument
      Dim nsmgr As XmlNamespaceManager
      Dim node As XmlNodeList
      Dim msg As String
      Dim New_Target As CDeviceNetworkSetting
      Dim Element As XmlElement
      Dim Endnode As XmlNode

      'Tcpip
      New_Target = target.Copy()

      Try

        '順番にソートされて保存されるため、Orderもコード的には不要
        '-設定-
        'IPsecポリシー
        '  IKE1
        '  IKE2
        '  IPsec SA情報　行
        '  通信相手アドレス情報　行
        '  プロトコル割当情報　行
        'DNSサーバー
        '-DNSサーバーリスト-
        '検索ドメインリスト

        '基盤の設定パラメータ処理
        '-新規-
        '-設定-
        'AutoConfig.uValue
        'DHCPDUIDType.uValue
        'DhcpGetOptions.uValue + DhcpGetOptionsList.DhcpGetOptionsInfo
        'AddressType.uValue
        'Ipsec.Enable

        If New_Target.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) = True Then
          'Ipsec　無変更
          New_Target.TcpipGeneral.Ipsec = Nothing
        End If

        ' Each top-level section that equals the one in targetOld is set to Nothing, so only
        ' sections that differ keep values. The later steps check for Nothing before touching Dns
        ' and Ipsec.
        If New_Target.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) = True Then
          'Ipv6Address　無変更
          New_Target.TcpipGeneral.Ipv6Address = Nothing
        End If

        If New_Target.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) = True Then
          'Dns　無変更
          New_Target.TcpipGeneral.Dns = Nothing
        End If

        If New_Target.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) = True Then
          'Address　無変更
          New_Target.TcpipGeneral.Address = Nothing
        End If

        ' DNS sub-items are compared only when the Dns section as a whole differed. Otherwise Dns
        ' is already Nothing and this block is skipped.
        If Not New_Target.TcpipGeneral.Dns Is Nothing Then

          Dim i As Integer
          ' i walks from the last index down to 0 while j only counts iterations, so RemoveAt(i)
          ' never shifts an entry not yet visited. Example: with three entries where only index 1
          ' has an empty Priority, index 1 is removed and two remain.
          i = New_Target.TcpipGeneral.Dns.DNSServerList.Count - 1

          For j As Integer = 0 To New_Target.TcpipGeneral.Dns.DNSServerList.Count - 1
            If New_Target.TcpipGeneral.Dns.DNSServerList(i).Priority.Equals("") = True Then
              'Priorityが空ならDNSServerListは登録なしとする
              New_Target.TcpipGeneral.Dns.DNSServerList.RemoveAt(i)
            End If
            i = i - 1
          Next

          ' Within a changed Dns, each sub-setting equal to the old value is cleared on its own.
          If New_Target.TcpipGeneral.Dns.DnsSearchDomainAutoObtain.Equals(targetOld.TcpipGeneral.Dns.DnsSearchDomainAutoObtain) = True Then
            New_Target.TcpipGeneral.Dns.DnsSearchDomainAutoObtain = Nothing
          End If

          If New_Target.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain.Equals(targetOld.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain) = True Then
            New_Target.TcpipGeneral.Dns.Ipv6DnsServerAutoObtain = Nothing
          End If

          If New_Target.TcpipGeneral.Dns.Llmnr.Equals(targetOld.TcpipGeneral.Dns.Llmnr) = True Then
            New_Target.TcpipGeneral.Dns.Llmnr = Nothing
          End If

          If New_Target.TcpipGeneral.Dns.DNSIpv6ServerList.Equals(targetOld.TcpipGeneral.Dns.DNSIpv6ServerList) = True Then
            New_Target.TcpipGeneral.Dns.DNSIpv6ServerList = Nothing
          End If

        End If

        ' The three SortedLists are used as sorted sets of zero-based row indexes that are to be
        ' removed. Removing from the highest key down keeps the lower indexes valid.
        If Not New_Target.TcpipGeneral.Ipsec Is Nothing Then
          'Ipsec

          Dim ArrDel_Ipsec_Protect_IpsecSaNo As New SortedList(Of Integer, Integer)
          Dim ArrDel_Ipsec_Protect_CorrespondencePartAddressNo As New SortedList(Of Integer, Integer)
          Dim ArrDel_Ipsec_Protect_ProtocolAssignNo As New SortedList(Of Integer, Integer)

          ' This branch runs when the old IPsec was enabled. Ike1 and Ike2 are cleared when they
          ' are unchanged.
          If targetOld.TcpipGeneral.Ipsec.IsEnable = True Then

            'Ipsec OFF->ON ******************************

            If New_Target.TcpipGeneral.Ipsec.Ike1.Equals(targetOld.TcpipGeneral.Ipsec.Ike1) = True Then
              'Ike1　無変更
              New_Target.TcpipGeneral.Ipsec.Ike1 = Nothing
            End If

            If New_Target.TcpipGeneral.Ipsec.Ike2.Equals(targetOld.TcpipGeneral.Ipsec.Ike2) = True Then
              'Ike2　無変更
              New_Target.TcpipGeneral.Ipsec.Ike2 = Nothing
            End If

            '"Protect"以外を抽出
            For Each IpsecPolicyInfo As CIpsecPolicyInfo In targetOld.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList

              Dim tmp As Integer

              If IpsecPolicyInfo.IsEntry = True Then
                If IpsecPolicyInfo.Action.Equals("Protect") = True Then
                  ' Policy numbers are one-based, so 1 is subtracted to get a list index. An SA
                  ' row is collected only for "Protect" policies, while address and protocol rows
                  ' are collected for every entered policy. Example: SA numbers 1 and 3 give keys
                  ' 0 and 2.
                  tmp = CType(IpsecPolicyInfo.IpsecSaNo, Integer) - 1
                  If ArrDel_Ipsec_Protect_IpsecSaNo.ContainsKey(tmp) = False Then
                    ArrDel_Ipsec_Protect_IpsecSaNo.Add(tmp, tmp)
                  End If
                End If
                tmp = CType(IpsecPolicyInfo.CorrespondencePartAddressNo, Integer) - 1
                If ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.ContainsKey(tmp) = False Then
                  ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Add(tmp, tmp)
                End If
                tmp = CType(IpsecPolicyInfo.ProtocolAssignNo, Integer) - 1
                If ArrDel_Ipsec_Protect_ProtocolAssignNo.ContainsKey(tmp) = False Then
                  ArrDel_Ipsec_Protect_ProtocolAssignNo.Add(tmp, tmp)
                End If
              End If
            Next

            ' The collected rows are removed from both New_Target and targetOld, so targetOld is
            ' changed too. The position-by-position comparison further down then pairs the
            ' remaining rows correctly.
            For l As Integer = ArrDel_Ipsec_Protect_IpsecSaNo.Count - 1 To 0 Step -1
              'パスと"Protect"で使用していたIpsecSa行を削除
              New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ArrDel_Ipsec_Protect_IpsecSaNo.Values(l))
              '前回が無くなるためNewものも削除
              targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ArrDel_Ipsec_Protect_IpsecSaNo.Values(l))
            Next
            ' The lists are cleared so they can be reused to collect the unchanged rows found in
            ' the common step below.
            ArrDel_Ipsec_Protect_IpsecSaNo.Clear()

            For m As Integer = ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Count - 1 To 0 Step -1
              'パスで使用していたCorrespondencePartAddress行を削除
              New_Target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Values(m))
              targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Values(m))
            Next
            ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Clear()

            For n As Integer = ArrDel_Ipsec_Protect_ProtocolAssignNo.Count - 1 To 0 Step -1
              'パスで使用していたProtocolAssign行を削除
              New_Target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ArrDel_Ipsec_Protect_ProtocolAssignNo.Values(n))
              targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ArrDel_Ipsec_Protect_ProtocolAssignNo.Values(n))
            Next

            ArrDel_Ipsec_Protect_ProtocolAssignNo.Clear()

          Else

            'Ipsec ON->OFF ******************************

            New_Target.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

          End If

          ' Enable and IpsecPolicy are always cleared here.
          ' GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy in this file is the function that
          ' serializes the policy list.
          New_Target.TcpipGeneral.Ipsec.Enable = Nothing

          'Ipsec ON->ON ******************************
          'Ipsec ON->OFF ******************************
          '上記共通処理
          New_Target.TcpipGeneral.Ipsec.IpsecPolicy = Nothing

          ' An Ike1 that has no entry keeps its object, but its algorithm, lifetime,
          ' Diffie-Hellman and negotiation fields are set to Nothing.
          If Not New_Target.TcpipGeneral.Ipsec.Ike1 Is Nothing Then
            If New_Target.TcpipGeneral.Ipsec.Ike1.IsEntry = False Then
              New_Target.TcpipGeneral.Ipsec.Ike1.EncryptionAlgorithmInfo = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike1.EspAuthAlgorithmInfo = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike1.EffectiveTime = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike1.DiffieHellmanGroup = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike1.NegotiationMode = Nothing

            End If
          End If
          ' Ike2 is handled the same way, but with its own DiffieHellman field and no negotiation
          ' mode.
          If Not New_Target.TcpipGeneral.Ipsec.Ike2 Is Nothing Then
            If New_Target.TcpipGeneral.Ipsec.Ike2.IsEntry = False Then
              New_Target.TcpipGeneral.Ipsec.Ike2.EncryptionAlgorithmInfo = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike2.EspAuthAlgorithmInfo = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike2.EffectiveTime = Nothing
              New_Target.TcpipGeneral.Ipsec.Ike2.DiffieHellman = Nothing
            End If
          End If

          ' Rows are compared by position with targetOld. If targetOld has fewer rows, the index
          ' goes past its end and the outer Catch returns Nothing. Rows equal to the old ones are
          ' marked for removal.
          For i As Integer = 0 To New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.Count - 1
            If New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i)) = True Then
              ArrDel_Ipsec_Protect_IpsecSaNo.Add(i, i)
            Else
              ' A changed row whose KeyExchange is exactly "Manual" (a case-sensitive match) loses
              ' its automatic-key fields. Any other row loses IpsecManual instead.
              If New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchange = "Manual" Then
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).KeyExchangeAuth = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).Esn = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).ReplayDetection = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).PerfectForwardSecrecy = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman1 = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).DiffieHellman2 = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithmInfo = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspEncryptionAlgorithm = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithmInfo = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).EspAuthAlgorithm = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithm = Nothing
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).AhAuthAlgorithmInfo = Nothing
              Else
                New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList(i).IpsecManual = Nothing
              End If
            End If
          Next

          ' Address and protocol rows that are unchanged are marked the same way. Unlike SA rows,
          ' they are later removed only from New_Target.
          For i As Integer = 0 To New_Target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.Count - 1
            If New_Target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i).Equals(targetOld.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList(i)) = True Then
              ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Add(i, i)
            End If
          Next

          For i As Integer = 0 To New_Target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.Count - 1

            If New_Target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i).Equals(targetOld.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList(i)) = True Then
              ArrDel_Ipsec_Protect_ProtocolAssignNo.Add(i, i)
            End If
          Next

          ' Removal runs from the highest marked index down, so earlier removals do not shift the
          ' indexes that come later.
          For i As Integer = ArrDel_Ipsec_Protect_IpsecSaNo.Count - 1 To 0 Step -1
            'パスと"Protect"で使用していたIpsecSa行を削除
            New_Target.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ArrDel_Ipsec_Protect_IpsecSaNo.Values(i))
            '前回が無くなるためNewものも削除
            targetOld.TcpipGeneral.Ipsec.IpsecSa.IpsecSaInfoList.RemoveAt(ArrDel_Ipsec_Protect_IpsecSaNo.Values(i))
          Next
          ArrDel_Ipsec_Protect_IpsecSaNo.Clear()

          For i As Integer = ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Count - 1 To 0 Step -1
            'パスで使用していたCorrespondencePartAddress行を削除
            New_Target.TcpipGeneral.Ipsec.CorrespondencePartAddress.PfsInfoList.RemoveAt(ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Values(i))
          Next
          ArrDel_Ipsec_Protect_CorrespondencePartAddressNo.Clear()

          For i As Integer = ArrDel_Ipsec_Protect_ProtocolAssignNo.Count - 1 To 0 Step -1
            'パスで使用していたProtocolAssign行を削除
            New_Target.TcpipGeneral.Ipsec.ProtocolAssign.ProtocolAssignList.RemoveAt(ArrDel_Ipsec_Protect_ProtocolAssignNo.Values(i))
          Next
          ArrDel_Ipsec_Protect_ProtocolAssignNo.Clear()

        End If

        '規定値分有効
        msg = CXmlSerializeUtility.GetSerializedXml(New_Target.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
        ' The serialized TcpipGeneral text is reloaded so that ArraySize elements can be inserted
        ' before each repeated group found below.
        xdoc_gera.LoadXml(msg)

        nsmgr = New System.Xml.XmlNamespaceManager(xdoc_gera.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try

          ' Each block below follows the same pattern: count all matches and put the count as the
          ' first child of the first match's parent. A group with no matches gets no ArraySize.
          node = xdoc_gera.SelectNodes("//AutoConfig")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          node = xdoc_gera.SelectNodes("//DnsSearchDomain")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          node = xdoc_gera.SelectNodes("//IkeInfo")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          ' This path reaches only the Diffie-Hellman list under Ike2. Per-SA lists are handled by
          ' the loop below.
          node = xdoc_gera.SelectNodes("//Ike2/DiffieHellman/DiffieHellmanList/DiffieHellmanInfo")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          Dim IpsecSaInfoMax As Integer = 0
          node = xdoc_gera.SelectNodes("//IpsecSaInfo")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            IpsecSaInfoMax = node.Count
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          ' XPath positions are one-based, so //IpsecSaInfo[i] picks the i-th IpsecSaInfo among
          ' its siblings. The upper bound of a VB For loop is read once, when the loop starts.
          For i As Integer = 1 To IpsecSaInfoMax
            node = xdoc_gera.SelectNodes(String.Format("//IpsecSaInfo[{0}]/DiffieHellmanIke2/DiffieHellmanList/DiffieHellmanInfo", i))
            If node.Count > 0 Then
              Endnode = node(0).ParentNode
              Element = xdoc_gera.CreateElement("ArraySize")
              IpsecSaInfoMax = node.Count
              Element.InnerText = node.Count.ToString
              Endnode.InsertBefore(Element, Endnode.FirstChild)
            End If
          Next

          node = xdoc_gera.SelectNodes("//PfsInfo")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          node = xdoc_gera.SelectNodes("//ProtocolAssignInfo")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          node = xdoc_gera.SelectNodes("//IpsecPolicyInfo")
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xdoc_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
          End If

          ' The TcpipGeneral wrapper is dropped, leaving only its children in msg.
          msg = xdoc_gera.SelectSingleNode("//TcpipGeneral").InnerXml

          'スキーマーの規定域数分を有効と感知
          '4.0
          '幅を抑える為にSchemaの定義域に関する記述を削除
          '4.1
          '削除を取消
          'Schemaに合わせる
          'Scheme上に配列要素数が定義されており、いつも3つだが、実体(New_Target)の数は異なるため
          '下記対応を行う

          msg = msg.Replace("ServerList", "Server")
          ' The wrapper's ArraySize is the number of servers New_Target holds. If Dns was
          ' dropped as unchanged, there is no DnsSearchDomainList tag and nothing is inserted.
          msg = msg.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>" & If(New_Target.TcpipGeneral.Dns Is Nothing, 0, New_Target.TcpipGeneral.Dns.DNSServerList.Count).ToString & "</ArraySize>")
          ' The rename to "Server" above must come before these inserts, or the new ServerList
          ' tags would be renamed too. "</Dns>" does not match "</DnsSearchDomainList>", so the
          ' closing tag lands only at the end of Dns, and the wrapper encloses everything after
          ' the search domain list.
          msg = msg.Replace("</Dns>", "</ServerList></Dns>")


        Catch ex As Exception

        End Try

        ' If the inner Try failed partway through, msg holds the untrimmed serialized text, with
        ' whatever edits had already been applied.
        Return msg

      Catch ex As Exception
        Return Nothing

      Finally
        node = Nothing
        Endnode = Nothing
        xdoc_gera = Nothing
      End Try

    End Function

    ''' <summary>
    ''' Contents List
    ''' </summary>
    ''' <param name="target">
    ''' 設定クラス
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As CDeviceNetworkSetting) As String

      ' Only the IPsec policy list and whatever is not cleared below survive into this message.
      Dim New_Target As CDeviceNetworkSetting = target.Copy()

      Try

        'IPsecポリシーに必要な設定情報のリスト一覧を作成(すでに作成されているものは不要)

        '-設定-
        'IPsecポリシー
        '  IKE1
        '  IKE2
        '  IPsec SA情報　行
        '  通信相手アドレス情報　行
        '  プロトコル割当情報　行

        New_Target.TcpipGeneral.Ipv6Enable = Nothing 'IPsecポリシーだけなので無変更
        ' Every other TCP/IP section is set to Nothing, whether or not it changed. targetOld is
        ' not read in this function.
        New_Target.TcpipGeneral.Ipv6Address = Nothing
        New_Target.TcpipGeneral.Dns = Nothing

        New_Target.TcpipGeneral.Address = Nothing

        ' Ike, Ike1, Ike2 and the three row lists are the ones
        ' GetDeviceNetworkSetting_TcpipGeneral builds. Here they are set to Nothing so that only
        ' the policy entries remain.
        New_Target.TcpipGeneral.Ipsec.Ike = Nothing
        New_Target.TcpipGeneral.Ipsec.Ike1 = Nothing
        New_Target.TcpipGeneral.Ipsec.Ike2 = Nothing

        New_Target.TcpipGeneral.Ipsec.IpsecSa = Nothing
        New_Target.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
        New_Target.TcpipGeneral.Ipsec.ProtocolAssign = Nothing

        ' The loop changes the policy objects inside the copy's list in place, rather than
        ' replacing them.
        For Each IpsecPolicyInfo As CIpsecPolicyInfo In New_Target.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList

          ' A policy that is not entered has every field set to Nothing, so only an empty slot is
          ' serialized.
          If IpsecPolicyInfo.IsEntry = False Then
            '登録なしは消去
            IpsecPolicyInfo.Action = Nothing
            IpsecPolicyInfo.CorrespondencePartAddressNo = Nothing
            IpsecPolicyInfo.Detection = Nothing
            IpsecPolicyInfo.IpsecSaNo = Nothing
            IpsecPolicyInfo.Name = Nothing
            IpsecPolicyInfo.ProtocolAssignNo = Nothing
            '登録ありは
          Else
            ' Calling "Protect".Equals on the literal gives False for an Action of Nothing rather
            ' than throwing. Any entered policy that is not Protect drops its SA number.
            If "Protect".Equals(IpsecPolicyInfo.Action) = False Then
              IpsecPolicyInfo.IpsecSaNo = Nothing
            End If

          End If
        Next

        Dim msg As String = CXmlSerializeUtility.GetSerializedXml(New_Target.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
        '規定値分有効
        Dim xd_gera As New XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim node As XmlNodeList
        Dim Element As XmlElement
        Dim Endnode As XmlNode
        ' The list is serialized a second time, and this result is the one loaded into the
        ' document.
        msg = CXmlSerializeUtility.GetSerializedXml(New_Target.TcpipGeneral, GetType(CTcpipGeneral), MessageNamespace)
        xd_gera.LoadXml(msg)

        nsmgr = New System.Xml.XmlNamespaceManager(xd_gera.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
          'IPsecポリシー
          node = xd_gera.SelectNodes("//IpsecPolicyInfo")
          ' With no IpsecPolicyInfo elements, neither ArraySize nor the trim runs, so msg keeps
          ' the full serialized text including the TcpipGeneral wrapper.
          If node.Count > 0 Then
            Endnode = node(0).ParentNode
            Element = xd_gera.CreateElement("ArraySize")
            Element.InnerText = node.Count.ToString
            Endnode.InsertBefore(Element, Endnode.FirstChild)
            ' Trimming to the inner XML happens only inside this branch.
            msg = xd_gera.SelectSingleNode("//TcpipGeneral").InnerXml
          End If

        Catch ex As Exception

        End Try

        ' Any exception from the XML steps is ignored here, so the text is returned as it stood at
        ' that point.
        Return msg

      Catch ex As Exception
        ' Reached when, for example, TcpipGeneral, Ipsec or the policy list is Nothing.
        Return Nothing
      End Try

    End Function

    ''' <summary>
    ''' Contents List
    ''' </summary>
    ''' <param name="target">
    ''' 設定クラス
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

      Try
        ' The TCP socket settings are serialized as they are, with no copy, trimming or ArraySize.
        ' Any exception returns Nothing.
        Dim msg As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(CTcpSocket), MessageNamespace)
        Return msg
      Catch ex As Exception
        Return Nothing
      End Try

    End Function

    ''' <summary>
    ''' Contents List
    ''' </summary>
    ''' <param name="target">
    ''' 設定クラス
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

      Dim xdoc_gera As New XmlDocument
      Dim node As XmlNodeList
      Dim msg As String
      Dim Element As XmlElement
      Dim Endnode As XmlNode

      Try
        'WebService
        'ProxySettingList
        ' This changes a copy, not the caller's target.
        target = target.Copy()
        ' CN is cleared before serialization so it is left out of the verification-strength data
        ' that gets sent.
        target.WebService.WebService.VerificationStrength.CN = Nothing
        msg = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(CWebServiceSetting), MessageNamespace)
        xdoc_gera.LoadXml(msg)

        node = xdoc_gera.SelectNodes("//ProxySettingList/ProxySetting")
        ' ArraySize is added only when at least one ProxySetting exists.
        If node.Count > 0 Then
          ' The count of ProxySetting elements is placed as the first child of their
          ' ProxySettingList.
          Endnode = node(0).ParentNode
          Element = xdoc_gera.CreateElement("ArraySize")
          Element.InnerText = node.Count.ToString
          Endnode.InsertBefore(Element, Endnode.FirstChild)
        End If

        ' Unlike the other functions, this keeps the whole document, root element included,
        ' instead of only the root's inner XML.
        msg = xdoc_gera.InnerXml

        ' A second serialized block is appended, produced from the whole copied target with the
        ' CWebDavSetting type, so the result is two fragments placed one after the other.
        msg = msg + CXmlSerializeUtility.GetSerializedXml(target, GetType(CWebDavSetting), MessageNamespace)

        Return msg
      Catch ex As Exception
        ' A failure in either serialization or in the XML load gives Nothing, not a partial
        ' string.
        Return Nothing
      End Try

    End Function

#End Region

  End Class

End Namespace
