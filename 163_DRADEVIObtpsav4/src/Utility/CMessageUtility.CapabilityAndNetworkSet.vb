' Shared functions that turn reply XML strings into V7.1 data objects handed in ByRef, either by
' deserializing a whole section with XmlSerializer and then patching fields by hand, or by copying
' single text nodes onto properties that already exist. Each call loads the message into a fresh
' XmlDocument, registers the caller's namespace under the prefix "m", and finds its section with a
' descendant ("//") XPath. Only the AppResGet… root checks use the "m:" prefix; every other path
' is unprefixed, so it matches only elements in no namespace. The functions share no state apart
' from the object passed in. Most of them write into that object step by step, so a False result
' or an exception can leave it partly updated.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Xml.Schema
Imports System.Net.Mime.MediaTypeNames

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.DeviceInformation
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.PrimarySchedule
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.JobLog
Imports DRADEVIO.bt.psa.v4.SDK

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' 設定メッセージ(DeviceNetworkSetting)をDeviceNetworkSettingオブジェクトに変換する
    ''' <para>[Ver.7.1対応]</para>
    ''' </summary>
    ''' <param name="xmlMessage">[IN]設定メッセージ(xml)</param>
    ''' <param name="MessageNamespace">[IN]メッセージ名前空間</param>
    ''' <param name="DeviceNetworkSetting">[OUT]変換されたDeviceNetworkSetting</param>
    ''' <returns>成功:true, 失敗:false</returns>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As XmlDocument = New XmlDocument()
        Dim m_TcpipGeneralNode As XmlNode
        Dim nsmgr As XmlNamespaceManager
        Dim DNSServerNodeList As XmlNodeList
        Dim dnsServerNodes As XmlNode
        Dim dnsServer As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDnsServer
        Dim i As Integer = 0
        Dim CDHinfo As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo

        ' LoadXml sits outside the Try, so malformed XML raises XmlException to the caller instead
        ' of returning False.
        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        'TcpipGeneralタグがあるか?
        m_TcpipGeneralNode = xmlDoc.SelectSingleNode("//TcpipGeneral")

        Dim xm As Object
        ' If no TcpipGeneral element exists, the node is Nothing and reading OuterXml throws
        ' NullReferenceException, which the Catch below turns into False.
        Try
            Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CTcpipGeneral))
            ' Only the isolated TcpipGeneral element is fed to the serializer. A root element the
            ' serializer does not accept throws InvalidOperationException, which is caught and
            ' returns False.
            xm = xmls.Deserialize(New StringReader(m_TcpipGeneralNode.OuterXml))

            If Not (xm Is Nothing) Then
                ' The deserialized Object is assigned through an implicit late-bound conversion.
                ' The property now holds the new object, and the steps below patch it in place.
                DeviceNetworkSetting.TcpipGeneral = xm

                '不要における事前クリアーpart2
                'PfsInfoリストのPreSharedKey関連プロパティクリアー
                Dim PI As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CCorrespondencePartAddress
                ' Blanks all three pre-shared-key fields on every PfsInfo entry of the new object.
                ' If Ipsec, CorrespondencePartAddress or PfsInfoList is Nothing, the
                ' NullReferenceException is caught and the function returns False after
                ' TcpipGeneral has already been replaced.
                PI = DeviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress
                ' With an empty PfsInfoList the bound is -1, so the loop body never runs.
                For j As Integer = 0 To CInt(PI.PfsInfoList.Count - 1)
                    PI.PfsInfoList(j).PreSharedKey = ""
                    PI.PfsInfoList(j).PreSharedKeyHex = ""
                    PI.PfsInfoList(j).PreSharedKeyString = ""
                Next
                PI = Nothing

                'Dnsオブジェクト評価
                Dim DNS As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDns
                DNS = DeviceNetworkSetting.TcpipGeneral.Dns

                'DnsServerList
                DNSServerNodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
                ' Discards the server list produced by deserialization and rebuilds it from the
                ' Server nodes, so the list always matches the XML node by node before padding.
                DNS.DNSServerList = Nothing
                DNS.DNSServerList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDNSServerList
                For Each dnsServerNodes In DNSServerNodeList
                    dnsServer = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDnsServer
                    ' The paths are relative, so they read only the children of this Server.
                    dnsServer.Index = CMessageUtility.isNullStr(dnsServerNodes.SelectSingleNode("Index/text()", nsmgr))
                    dnsServer.IpAddress = CMessageUtility.isNullStr(dnsServerNodes.SelectSingleNode("IpAddress/text()", nsmgr))
                    ' Priority is assigned only when its text node exists; otherwise the new
                    ' CDnsServer keeps whatever default its constructor gives.
                    If Not (dnsServerNodes.SelectSingleNode("Priority/text()", nsmgr) Is Nothing) Then
                        dnsServer.Priority = CMessageUtility.isNullStr(dnsServerNodes.SelectSingleNode("Priority/text()", nsmgr))
                    End If
                    DNS.DNSServerList.Add(dnsServer.Copy)
                    ' i counts the parsed IPv4 servers. It is saved in dnsIpv4Count because the
                    ' padding loop further down reuses i as its loop variable.
                    i = i + 1
                Next
                Dim dnsIpv4Count As Integer = i
                '7.1ではDNSを8個扱う

                'DnsIPv6ServerList
                DNS.DNSIpv6ServerList = Nothing
                DNS.DNSIpv6ServerList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList
                ' IPv6 servers are parsed the same way but are not counted and not padded, so this
                ' list has exactly as many entries as there are Server nodes.
                For Each dnsServerNodes In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                    dnsServer = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDnsServer
                    dnsServer.Index = CMessageUtility.isNullStr(dnsServerNodes.SelectSingleNode("Index/text()", nsmgr))
                    dnsServer.IpAddress = CMessageUtility.isNullStr(dnsServerNodes.SelectSingleNode("IpAddress/text()", nsmgr))
                    If Not (dnsServerNodes.SelectSingleNode("Priority/text()", nsmgr) Is Nothing) Then
                        dnsServer.Priority = CMessageUtility.isNullStr(dnsServerNodes.SelectSingleNode("Priority/text()", nsmgr))
                    End If
                    DNS.DNSIpv6ServerList.Add(dnsServer.Copy)
                Next

                'DnsServerList8までは上で追加している
                i = i
                ' Pads the IPv4 list with blank servers up to eight entries. For example, 3 parsed
                ' servers run i from 3 to 7 and add 5 blanks, giving 8. With 8 or more parsed
                ' servers the loop does not run, so 10 servers stay 10.
                For i = dnsIpv4Count To 7
                    dnsServer = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDnsServer
                    DNS.DNSServerList.Add(dnsServer.Copy)
                Next
                DNS = Nothing

                'xmlMessageがリセットされているため、再セットする
                xmlDoc.LoadXml(xmlMessage)

                'IpsecPolicy
                Dim IsPol As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CIpsecPolicy
                ' The IpsecPolicy values are overwritten with raw InnerText after deserialization.
                ' None of these lookups is guarded, so a missing element throws
                ' NullReferenceException and the function returns False, with the DNS lists and
                ' key clearing above already applied.
                IsPol = DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                'Cookie
                IsPol.Cookie = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                'DefaultAction
                IsPol.DefaultAction = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                'IpsecSettingPassedIcmp
                IsPol.IpsecSettingPassedIcmp = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                'IpsecSettingPassedIcmpV6
                IsPol.IpsecSettingPassedIcmpV6 = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText

                'VerificationStrength
                'ExpirationDate
                IsPol.VerificationStrength.ExpirationDate = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                'KeyDirections
                IsPol.VerificationStrength.KeyDirections = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                'Chain
                IsPol.VerificationStrength.Chain = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                'LapseConfirmation
                IsPol.VerificationStrength.LapseConfirmation = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                IsPol = Nothing
                ' True is returned only after every patch step has succeeded.
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            '---XmlSerializeに失敗した場合の動作
            Return False
        Finally
            'メモリの開放
            xm = Nothing
            ' The Finally block runs on every exit path, including each Return and the Catch.
            dnsServer = Nothing
        End Try

    End Function
    ''' <summary>
    ''' 設定メッセージ(DeviceNetworkSetting)をDeviceNetworkSettingオブジェクトに変換する
    ''' <para>[Ver.7.1対応]</para>
    ''' </summary>
    ''' <param name="xmlMessage">[IN]設定メッセージ(xml)</param>
    ''' <param name="MessageNamespace">[IN]メッセージ名前空間</param>
    ''' <param name="DeviceNetworkSetting">[OUT]変換されたDeviceNetworkSetting</param>
    ''' <returns>成功:true, 失敗:false</returns>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument()
        Dim m_TcpSocketNode As XmlNode
        Dim nsmgr As XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' No Try surrounds this function. A missing TcpSocket element makes OuterXml throw
        ' NullReferenceException, and a rejected root makes Deserialize throw
        ' InvalidOperationException; both reach the caller instead of producing False.
        m_TcpSocketNode = xmlDoc.SelectSingleNode("//TcpSocket")

        Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CTcpSocket))
        Dim xm = xmls.Deserialize(New StringReader(m_TcpSocketNode.OuterXml))

        If Not (xm Is Nothing) Then
            ' Replaces the whole TcpSocket member with the freshly deserialized object.
            DeviceNetworkSetting.TcpSocket = xm
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' 設定メッセージ(DeviceNetworkSetting)をDeviceNetworkSettingオブジェクトに変換する
    ''' <para>[Ver.7.1対応]</para>
    ''' </summary>
    ''' <param name="xmlMessage">[IN]設定メッセージ(xml)</param>
    ''' <param name="MessageNamespace">[IN]メッセージ名前空間</param>
    ''' <param name="DeviceNetworkSetting">[OUT]変換されたDeviceNetworkSetting</param>
    ''' <returns>成功:true, 失敗:false</returns>
    Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument()

        Dim WebServiceNode As XmlNode
        Dim ScanServiceNode As XmlNode
        Dim PrintServiceNode As XmlNode
        Dim DistributedScanSettingNode As XmlNode
        Dim DpwsExtensionSettingNode As XmlNode 'DPWS拡張設定Node

        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' Each of the four sections below is optional. A section that is absent leaves the
        ' matching member of DeviceNetworkSetting.WebService untouched.
        WebServiceNode = xmlDoc.SelectSingleNode("//WebService")

        '先にWebServiceオブジェクトから作成する
        If WebServiceNode IsNot Nothing Then
            Dim wms = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWebService))
            Dim wm = wms.Deserialize(New StringReader(WebServiceNode.OuterXml))

            If Not (wm Is Nothing) Then
                ' Requires DeviceNetworkSetting.WebService to be already constructed, because only
                ' its inner WebService member is replaced here.
                DeviceNetworkSetting.WebService.WebService = wm
            Else
                ' An early False leaves the sections assigned before it in place, so the caller
                ' can receive a partly updated object.
                Return False
            End If
        End If

        ' Deserialization errors are not caught anywhere in this function, so a malformed section
        ' throws to the caller instead of returning False.
        ScanServiceNode = xmlDoc.SelectSingleNode("//ScanService")
        If ScanServiceNode IsNot Nothing Then
            Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CScanService))
            Dim xm = xmls.Deserialize(New StringReader(ScanServiceNode.OuterXml))

            If Not (xm Is Nothing) Then
                DeviceNetworkSetting.WebService.ScanService = xm
            Else
                Return False
            End If
        End If

        PrintServiceNode = xmlDoc.SelectSingleNode("//PrintService")
        If PrintServiceNode IsNot Nothing Then
            Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CPrintService))
            Dim xm = xmls.Deserialize(New StringReader(PrintServiceNode.OuterXml))

            If Not (xm Is Nothing) Then
                DeviceNetworkSetting.WebService.PrintService = xm
            Else
                Return False
            End If
        End If

        DistributedScanSettingNode = xmlDoc.SelectSingleNode("//DistributedScanSetting")
        If DistributedScanSettingNode IsNot Nothing Then
            Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
            Dim xm = xmls.Deserialize(New StringReader(DistributedScanSettingNode.OuterXml))

            If Not (xm Is Nothing) Then
                DeviceNetworkSetting.WebService.DistributedScanSetting = xm
            Else
                Return False
            End If
        End If

        'V4.5 DPWS拡張設定のDPWS設定を取得
        DpwsExtensionSettingNode = xmlDoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
        ' Enable is copied only when the element exists; otherwise the current value on
        ' DpwsExtensionSetting stays.
        If Not DpwsExtensionSettingNode Is Nothing Then
            DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = DpwsExtensionSettingNode.InnerText
        End If

        'V4.5 DPWS ProxyServer取得
        With DeviceNetworkSetting.WebService.DpwsExtensionSetting
            Dim i As Integer
            Dim nodeList As XmlNodeList
            Dim proxyserver As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CProxySetting
            Dim xmlDoc1 As XmlDocument = New XmlDocument()

            i = 0

            ' The proxy list is always reset to exactly three placeholder entries with Index "1",
            ' "2" and "3", whether or not any ProxySetting nodes follow.
            .ProxySettingList.ItemClear()
            For j = 0 To 2
                proxyserver = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CProxySetting
                proxyserver.Index = (j + 1).ToString
                .ProxySettingList.Add(proxyserver)
            Next

            ' ProxySetting nodes fill the placeholder slots in document order: the first node
            ' overwrites the entry at position 0, the second position 1, and so on. Each node's
            ' own Index text replaces the placeholder Index.
            nodeList = xmlDoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
            For Each nodes As XmlNode In nodeList
                ' Each node is reloaded into a separate document, so the "//ProxySetting/..."
                ' paths search only that one node. Searching the full document would always return
                ' the first proxy's children.
                xmlDoc1.LoadXml(nodes.OuterXml)
                ' Every child lookup is unguarded. A ProxySetting missing any of Index, Ssl,
                ' Address, PortNo or Directory throws NullReferenceException to the caller.
                .ProxySettingList.Item(i).Index = xmlDoc1.SelectSingleNode("//ProxySetting/Index").InnerText
                .ProxySettingList.Item(i).Ssl = xmlDoc1.SelectSingleNode("//ProxySetting/Ssl").InnerText
                .ProxySettingList.Item(i).Address = xmlDoc1.SelectSingleNode("//ProxySetting/Address").InnerText
                .ProxySettingList.Item(i).PortNo = xmlDoc1.SelectSingleNode("//ProxySetting/PortNo").InnerText
                .ProxySettingList.Item(i).Directory = xmlDoc1.SelectSingleNode("//ProxySetting/Directory").InnerText
                i = i + 1
            Next
        End With

        ' Assigning the function name sets the return value. The function returns True whenever no
        ' section deserialized to Nothing and no exception escaped.
        SetDeviceNetworkSetting_WebService = True

    End Function
    ''' <summary>
    ''' 設定メッセージ(DeviceNetworkSetting)をDeviceNetworkSettingオブジェクトに変換する
    ''' <para>[Ver.7.1対応]</para>
    ''' </summary>
    ''' <param name="xmlMessage">[IN]設定メッセージ(xml)</param>
    ''' <param name="MessageNamespace">[IN]メッセージ名前空間</param>
    ''' <param name="DeviceNetworkSetting">[OUT]変換されたDeviceNetworkSetting</param>
    ''' <returns>成功:true, 失敗:false</returns>
    Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument()
        Dim SingleSignOnServiceNode As XmlNode
        Dim nsmgr As XmlNamespaceManager


        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)


        ' As in the TcpSocket function, nothing is caught here. A missing SingleSignOnService
        ' element or a deserialization error propagates to the caller.
        SingleSignOnServiceNode = xmlDoc.SelectSingleNode("//SingleSignOnService")
        Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CSingleSignOnService))
        Dim xm = xmls.Deserialize(New StringReader(SingleSignOnServiceNode.OuterXml))

        If Not (xm Is Nothing) Then
            ' The whole SingleSignOnService member is replaced by the new object.
            DeviceNetworkSetting.SingleSignOnService = xm
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' 設定メッセージ(DeviceNetworkSetting)をDeviceNetworkSettingオブジェクトに変換する
    ''' <para>[Ver.7.1対応]</para>
    ''' </summary>
    ''' <param name="xmlMessage">[IN]設定メッセージ(xml)</param>
    ''' <param name="MessageNamespace">[IN]メッセージ名前空間</param>
    ''' <param name="DeviceNetworkSetting">[OUT]変換されたDeviceNetworkSetting</param>
    ''' <returns>成功:true, 失敗:false</returns>
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument()
        Dim m_WindowsNetworkNode As XmlNode
        Dim nsmgr As XmlNamespaceManager
        Dim winsServerNodeList As XmlNodeList
        Dim winsServerNodes As XmlNode
        Dim winsServer As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWinsServer
        Dim i As Integer = 0

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        'WindowsNetworkタグがあるか?
        m_WindowsNetworkNode = xmlDoc.SelectSingleNode("//WindowsNetwork")

        Dim xm As Object
        Try
            Dim xmls = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CWindowsNetwork))
            ' A missing WindowsNetwork element makes OuterXml throw inside the Try, so the
            ' function returns False without touching DeviceNetworkSetting.
            xm = xmls.Deserialize(New StringReader(m_WindowsNetworkNode.OuterXml))

            If Not (xm Is Nothing) Then
                DeviceNetworkSetting.WindowsNetwork = xm

                'Winsオブジェクト評価
                Dim Wins As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWins
                ' The Wins fields are re-read from the XML after deserialization. Each one is
                ' overwritten only when its text node exists, so absent elements keep the
                ' deserialized value.
                Wins = DeviceNetworkSetting.WindowsNetwork.Wins
                'AutoObtainSetting
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
                    Wins.AutoObtainSetting = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                End If
                'Enable
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
                    Wins.Enable = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                End If
                'NodeType
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
                    Wins.NodeType = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                End If

                'WinsServerList
                winsServerNodeList = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
                ' Replaces the deserialized WINS server list with one built from the Server nodes,
                ' in document order.
                Wins.WinsServerList = Nothing
                Wins.WinsServerList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWinsServerList
                For Each winsServerNodes In winsServerNodeList
                    winsServer = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWinsServer
                    'Index
                    winsServer.Index = CMessageUtility.isNullStr(winsServerNodes.SelectSingleNode("Index/text()", nsmgr))
                    winsServer.IpAddress = CMessageUtility.isNullStr(winsServerNodes.SelectSingleNode("IpAddress/text()", nsmgr))
                    If Not (winsServerNodes.SelectSingleNode("Priority/text()", nsmgr) Is Nothing) Then
                        winsServer.Priority = CMessageUtility.isNullStr(winsServerNodes.SelectSingleNode("Priority/text()", nsmgr))
                    End If
                    Wins.WinsServerList.Add(winsServer.Copy)
                    i = i + 1
                Next
                i = i
                ' Pads the WINS list to two entries. With 0 parsed servers i runs 0 to 1 and adds
                ' 2 blanks; with 1 parsed server it adds 1; with 2 or more the loop does not run
                ' and the count stays as parsed.
                For i = i To 1
                    winsServer = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CWinsServer
                    Wins.WinsServerList.Add(winsServer.Copy)
                Next

                Wins = Nothing

                Dim SmbServer As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CSmbServerSetting
                ' The SMB values are patched in place. If SmbServerSetting, ServerCommon or
                ' FileSharingSetting is Nothing on the deserialized object, the resulting
                ' NullReferenceException returns False.
                SmbServer = DeviceNetworkSetting.WindowsNetwork.SmbServerSetting

                ' ネットワーク/NETBIOS/SMBシステム
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) IsNot Nothing Then
                    ' SmbServer is copied from the ServerSetting/ServerCommon path in the XML,
                    ' while the object member is named SmbServerSetting. The XML path and the
                    ' property path are different on purpose of mapping, so both must be kept in
                    ' step when either changes.
                    SmbServer.ServerCommon.SmbServer = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value
                End If

                ' バージョン
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) IsNot Nothing Then
                    SmbServer.ServerCommon.SmbProtocol = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value
                End If

                ' ファイル共有 [SMB]
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) IsNot Nothing Then
                    SmbServer.FileSharingSetting.SmbFileSharing = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value
                End If

                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr) IsNot Nothing Then
                    SmbServer.ServerCommon.SmbMsgSigningSetting = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr).Value
                End If

                SmbServer = Nothing

                ' ScanFunction
                If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing Then
                    If m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) IsNot Nothing Then
                        'XMLが古い形式の場合（SmbSetting）のみ、値を代入する
                        DeviceNetworkSetting.WindowsNetwork.ScanFunction.NtlmSetting = m_WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value
                    End If
                End If

                ' True means deserialization and all patch steps completed. The Finally below
                ' still runs before the value is returned.
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            '---XmlSerializeに失敗した場合の動作
            Return False
        Finally
            'メモリの開放
            xm = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Checks for the namespaced AppResGetAuthCapability element and then copies the first MaxEntry
    ''' text found anywhere in the document. A missing MaxEntry throws inside the Try; the empty
    ''' Catch swallows it, and the function returns its default value False with MaxEntry unchanged.
    ''' LoadXml is outside the Try, so malformed XML still throws to the caller.
    ''' </summary>
    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthCapability) As Boolean

        Dim xmlDoc As XmlDocument = New XmlDocument()

        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            If xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr) Is Nothing Then
                SetAuthCapability = False
            Else
                AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value
                SetAuthCapability = True
            End If

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Without a Try, malformed XML, a missing DeviceSerialNumber text or a missing per-item value
    ''' raises an exception to the caller. When the namespaced AppResGetEnableFunctionInfo root is
    ''' absent, the function returns False and leaves EnableFunctionInfo untouched.
    ''' </summary>
    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.CEnableFunctionInfo) As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        If xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr) Is Nothing Then
            SetEnableFunctionInfo = False
        Else
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            ' A new list replaces any existing FunctionStatusList, so entries from an earlier call
            ' are never merged with the new ones.
            EnableFunctionInfo.FunctionStatusList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
            Dim i As Integer = 0
            For Each n As XmlNode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
                Dim newFunctionStatus As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus()
                ' The "//" path ignores n and searches the whole document, so the i-th
                ' FunctionStatus receives the i-th FunctionCode text node in the message. The
                ' pairing is purely by position: with 3 statuses, item 2 takes the third
                ' FunctionCode and the third Status. If fewer text nodes exist than statuses,
                ' Item(i) returns Nothing and reading Value throws.
                newFunctionStatus.FunctionCode = n.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(i).Value
                newFunctionStatus.Status = n.SelectNodes("//FunctionStatus/Status/text()").Item(i).Value
                EnableFunctionInfo.FunctionStatusList.Add(newFunctionStatus.Copy)
                i = i + 1
            Next
            SetEnableFunctionInfo = True
        End If

    End Function
    ''' <summary>
    ''' AppSetSecuritySettingの処理において受信XMLの解析を行う（セキュリティー設定を設定）
    ''' </summary>
    ''' <param name="xmlMessage">XML文字列</param>
    ''' <param name="Security">セキュリティー設定を設定する変数のアドレス</param>
    Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CSecurity) As Boolean
        ' Copies security options from the first Security element onto an existing CSecurity
        ' object. Four values are required, and the rest are applied only when present.
        Dim xmlDoc As XmlDocument = New XmlDocument
        Dim node As XmlNode = Nothing
        Dim returnValue As Boolean
        Dim nsmgr As XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' returnValue starts as False, so both a missing Security element and any exception
            ' caught below give False.
            node = xmlDoc.SelectSingleNode("//Security")
            If node Is Nothing Then
                returnValue = False
            Else
                ' These four lookups are unguarded. If any one is missing, the exception jumps to
                ' the Catch, leaving the values read before it already set and returning False.
                Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value

                ' From here on each value is optional, and an absent element leaves the current
                ' property value unchanged, except where a default is set explicitly.
                node = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()")
                If Not (node Is Nothing) Then
                    Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()")
                If node Is Nothing Then
                    ' Without a MinPasswordLength element the property is set to "8" rather than
                    ' left unchanged, so a message that omits it resets any earlier value.
                    Security.MinPasswordLength = "8"
                Else
                    Security.MinPasswordLength = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                If Not (node Is Nothing) Then
                    Security.HddLogEncipherPassword = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                If Not (node Is Nothing) Then
                    Security.LogTakingOutPermission = node.Value
                End If
                'V1.8
                node = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()")
                If Not (node Is Nothing) Then
                    Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                Else
                    ' When CopyGuardEnable is absent, the IsCopyGuardEnable flag is cleared
                    ' instead, so the object records that the device sent no value.
                    Security.IsCopyGuardEnable = False
                End If

                node = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()")
                If Not (node Is Nothing) Then
                    Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                Else
                    ' PasswordCopyEnable follows the same rule: if it is absent,
                    ' IsPasswordCopyEnable becomes False.
                    Security.IsPasswordCopyEnable = False
                End If

                '●V4.0 暗号強度オプション対応
                node = xmlDoc.SelectSingleNode("//Security/FipsModeEnable/text()")
                If Not (node Is Nothing) Then
                    Security.FipsModeEnable = node.Value
                End If

                'V2.5
                node = xmlDoc.SelectSingleNode("//Security/SendOperatorLog/text()")
                If Not (node Is Nothing) Then
                    Security.SendOperatorLog = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If Not (node Is Nothing) Then
                    Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                '●V4.0 ログに関する運用を追加
                '検閲ログ設定
                node = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If Not (node Is Nothing) Then
                    Security.InspectLog.Enable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If Not (node Is Nothing) Then
                    Security.InspectLog.OverWrite = node.Value
                End If

                '付加機能の使用制限
                '保留ボックス使用制限
                node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                If Not (node Is Nothing) Then
                    Security.HoldBoxJob.Enable = node.Value
                End If
                '印刷終了後データ削除機能制限
                node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Not (node Is Nothing) Then
                    Security.HoldBoxJob.PrintAndDelete = node.Value
                End If
                '強制データ蓄積
                node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Not (node Is Nothing) Then
                    Security.HoldBoxJob.PrintAndDelete = node.Value
                End If
                'カスタムボックス作成機能制限
                node = xmlDoc.SelectSingleNode("//Security/BoxCreatePermission/text()")
                If Not (node Is Nothing) Then
                    Security.BoxCreatePermission = node.Value
                End If
                'セキュリティー印刷管理機能
                node = xmlDoc.SelectSingleNode("//Security/SecurePrintLimited/text()")
                If Not (node Is Nothing) Then
                    Security.SecurePrintLimited = node.Value
                End If

                'V3.8 
                node = xmlDoc.SelectSingleNode("//Security/PkiMode/text()")
                If Not (node Is Nothing) Then
                    Security.PkiMode = node.Value
                End If

                'V4.2  
                node = xmlDoc.SelectSingleNode("//Security/ImageLogSendMode/text()")
                If Not (node Is Nothing) Then
                    Security.ImageLogSendMode = node.Value
                End If

                'V4.5  
                node = xmlDoc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                If Not (node Is Nothing) Then
                    Security.DeleteGenFormatInterval = node.Value
                End If

                'V4.6  
                node = xmlDoc.SelectSingleNode("//Security/SimpleSecurityEnable/text()")
                If Not (node Is Nothing) Then
                    Security.SimpleSecurityEnable = node.Value
                End If

                ' True is set only after every optional step has finished without an exception.
                returnValue = True
            End If
        Catch ex As Exception
            ' Any exception ends processing at that point. Properties assigned before it keep
            ' their new values, and returnValue stays False.
            node = Nothing
        End Try

        Return returnValue

    End Function

End Class
End Namespace
