' Fills parts of a device network setting object, and two device information objects, from XML
' response messages. Each method parses the whole message into its own XmlDocument and finds its
' element by a descendant search. It then either deserializes that element with XmlSerializer into
' the matching data class, or copies single text nodes into properties that already exist on the
' target. The result goes back through a ByRef argument, and a Boolean reports success. The
' TcpipGeneral, WindowsNetwork and AuthCapability methods turn lookup and conversion exceptions
' into False, while the other methods let such failures reach the caller. The methods share no
' state, so they can be called in any order.
Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Replaces DeviceNetworkSetting.Snmp with a new object built from the first Snmp element
    ''' anywhere in the message, rather than merging into the existing object. When there is no Snmp
    ''' element, xmlNode is Nothing and reading OuterXml throws to the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)
        'Snmp要素を取得
        Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//Snmp")

        'XMLからClassに変換します
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.CSnmp))
        ' The serializer sees only the Snmp subtree, read as a standalone document, so its root
        ' element must be one that CSnmp can be deserialized from, or Deserialize throws.
        Dim obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If (obj IsNot Nothing) Then
            DeviceNetworkSetting.Snmp = CType(obj, DataObjectV69.Device.AdminSetting.Network.CSnmp)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deserializes TcpipGeneral, then rebuilds its IPv4 and IPv6 DNS server lists from the Server
    ''' elements and pads the IPv4 list, and then copies eight Ipsec policy texts. Every failure
    ''' inside the Try, including a missing TcpipGeneral element, returns False. TcpipGeneral is
    ''' assigned first, so a later failure returns False with the new, partly filled object already
    ''' in place.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        ' Counts the IPv4 servers read by the first loop, and is later reused as the padding loop
        ' variable.
        Dim intDnsi = 0
        Dim dhiDh = New DataObjectV69.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo
        Dim dsi As DataObjectV69.Device.AdminSetting.Network.Parameter.CDnsServer
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)
        'TcpipGeneral要素を取得
        Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//TcpipGeneral")

        Dim serializer As Xml.Serialization.XmlSerializer
        Dim obj As Object
        Dim xmlNodeList As Xml.XmlNodeList
        Try
            'XMLからClassに変換します
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.CTcpipGeneral))
            obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.TcpipGeneral = CType(obj, DataObjectV69.Device.AdminSetting.Network.CTcpipGeneral)
                With DeviceNetworkSetting.TcpipGeneral.Dns
                    ' The query starts from the document root, so it collects Server entries from
                    ' every matching Dns/ServerList in document order.
                    xmlNodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
                    .DNSServerList = Nothing '省略対応
                    ' A new list replaces the deserialized one, so DNSServerList ends up holding
                    ' exactly the servers read here plus the padding.
                    .DNSServerList = New DataObjectV69.Device.AdminSetting.Network.Parameter.CDNSServerList
                    ' xmlNode becomes the loop variable here, so it no longer refers to the
                    ' TcpipGeneral element after this point.
                    For Each xmlNode In xmlNodeList
                        dsi = New DataObjectV69.Device.AdminSetting.Network.Parameter.CDnsServer
                        ' The paths are relative, so they read only the children of this Server.
                        dsi.Index = isNullStr(xmlNode.SelectSingleNode("Index/text()", nsmgr))
                        dsi.IpAddress = isNullStr(xmlNode.SelectSingleNode("IpAddress/text()", nsmgr))
                        ' Priority is optional; when this Server has no Priority text the
                        ' property keeps its default.
                        If xmlNode.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                            dsi.Priority = isNullStr(xmlNode.SelectSingleNode("Priority/text()", nsmgr))
                        End If
                        ' Each Server element adds one entry even when its Index or IpAddress is
                        ' absent, so list positions follow document order.
                        .DNSServerList.Add(dsi.Copy)
                        intDnsi += 1
                    Next xmlNode
                    ' Saves the IPv4 count before intDnsi is overwritten by the padding loop
                    ' below.
                    Dim intDnsV4 As Integer = intDnsi

                    .DNSIpv6ServerList = Nothing '省略対応
                    ' The IPv6 list is rebuilt in the same way, but it is neither counted nor
                    ' padded, so it stays empty when the message has no Ipv6ServerList/Server
                    ' elements.
                    .DNSIpv6ServerList = New DataObjectV69.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList
                    For Each xmlNode In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                        dsi = New DataObjectV69.Device.AdminSetting.Network.Parameter.CDnsServer
                        dsi.Index = isNullStr(xmlNode.SelectSingleNode("Index/text()", nsmgr))
                        dsi.IpAddress = isNullStr(xmlNode.SelectSingleNode("IpAddress/text()", nsmgr))
                        ' Same rule as the IPv4 loop: Priority keeps its default unless this
                        ' Server has Priority text.
                        If xmlNode.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                            dsi.Priority = isNullStr(xmlNode.SelectSingleNode("Priority/text()", nsmgr))
                        End If
                        .DNSIpv6ServerList.Add(dsi.Copy)
                    Next xmlNode
                    ' Pads DNSServerList with empty servers for each counter value still at or
                    ' below 7, starting from the number of servers the first loop read. For example,
                    ' a count of 6 adds two entries, and a count of 8 or more adds none.
                    For intDnsi = intDnsV4 To 7

                        ' Padding entries are new CDnsServer objects with their default property
                        ' values.
                        dsi = New DataObjectV69.Device.AdminSetting.Network.Parameter.CDnsServer
                        .DNSServerList.Add(dsi.Copy)
                    Next intDnsi
                End With

#Region "Ipsec"
                ' Parses xmlMessage again into the same XmlDocument, replacing its tree before the
                ' Ipsec reads.
                xmlDoc.LoadXml(xmlMessage)
                With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                    ' Each of these eight reads needs its element. If one is missing,
                    ' SelectSingleNode returns Nothing, InnerText throws, and the Catch returns
                    ' False after the DNS lists have already been replaced. An element that is
                    ' present but empty gives an empty string.
                    .Cookie = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                    .DefaultAction = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                    .IpsecSettingPassedIcmp = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                    .IpsecSettingPassedIcmpV6 = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                    .VerificationStrength.ExpirationDate = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                    .VerificationStrength.KeyDirections = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                    .VerificationStrength.Chain = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                    .VerificationStrength.LapseConfirmation = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText

                End With
#End Region

                ' Reaching this point means that every Ipsec element was present.
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Collects every failure above, such as a missing TcpipGeneral element, which leaves
            ' xmlNode as Nothing at OuterXml.
            Return False
        Finally
            ' The Finally block runs after each Return in the Try, whether the Return came from
            ' success or failure.
            serializer = Nothing
            obj = Nothing
            dsi = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as the Snmp method: it replaces TcpSocket wholesale, and a missing
    ''' element throws to the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)
        'TcpSocket要素を取得
        Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//TcpSocket")

        'XMLからClassに変換します
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.CTcpSocket))
        Dim obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If (obj IsNot Nothing) Then
            DeviceNetworkSetting.TcpSocket = CType(obj, DataObjectV69.Device.AdminSetting.Network.CTcpSocket)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each of the four service elements is optional, and a missing one leaves its property
    ''' unchanged. If one is found but deserializes to Nothing, the method returns False at once,
    ''' keeping any earlier assignments. It then reads the DPWS Enable flag and fills a fixed
    ''' three-slot proxy list.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)

        '下記要素を取得
        '/WebService
        '/ScanService
        '/PrintService
        '/DistributedScanSetting
        Dim xmlNode As Xml.XmlNode
        Dim serializer As Xml.Serialization.XmlSerializer
        Dim obj As Object
        '------------------------------------------------------------------
        ' 要素:/WebService
        '------------------------------------------------------------------
        xmlNode = xmlDoc.SelectSingleNode("//WebService")
        If xmlNode IsNot Nothing Then
            'XMLからClassに変換します
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.Parameter.CWebService))
            obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.WebService.WebService = CType(obj, DataObjectV69.Device.AdminSetting.Network.Parameter.CWebService)
            Else
                Return False
            End If
        End If

        '------------------------------------------------------------------
        ' 要素:/WebService/ScanService
        '------------------------------------------------------------------
        xmlNode = xmlDoc.SelectSingleNode("//ScanService")
        If xmlNode IsNot Nothing Then
            'XMLからClassに変換します
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.Parameter.CScanService))
            obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.WebService.ScanService = CType(obj, DataObjectV69.Device.AdminSetting.Network.Parameter.CScanService)
            Else
                Return False
            End If
        End If

        '------------------------------------------------------------------
        ' 要素:/WebService/PrintService
        '------------------------------------------------------------------
        xmlNode = xmlDoc.SelectSingleNode("//PrintService")
        If xmlNode IsNot Nothing Then
            'XMLからClassに変換します
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.Parameter.CPrintService))
            obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.WebService.PrintService = CType(obj, DataObjectV69.Device.AdminSetting.Network.Parameter.CPrintService)
            Else
                Return False
            End If
        End If

        '------------------------------------------------------------------
        ' 要素:/WebService/DistributedScanSetting
        '------------------------------------------------------------------
        xmlNode = xmlDoc.SelectSingleNode("//DistributedScanSetting")
        If xmlNode IsNot Nothing Then
            'XMLからClassに変換します
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
            obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.WebService.DistributedScanSetting = CType(obj, DataObjectV69.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
            Else
                Return False
            End If
        End If

        ' 9205 S
        '------------------------------------------------------------------
        ' 要素:/WebService/DpwsExtensionSetting
        '------------------------------------------------------------------
        xmlNode = xmlDoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
        If xmlNode IsNot Nothing Then
            DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = xmlNode.InnerText
        End If

        ' ProxyList情報を取得する
        With DeviceNetworkSetting.WebService.DpwsExtensionSetting
            Dim xmlNodeList As Xml.XmlNodeList
            Dim intProxySettingCount As Integer = 0
            Dim xmlDoc2 As New Xml.XmlDocument
            Dim intProxyList As Integer = 0

            ' Clearing the list and then adding three entries means it always holds exactly three
            ' slots before the XML is read, even when the message has no ProxySetting.
            .ProxySettingList.ItemClear()

            ' ProxySeting固定で３インスタンスを生成
            For intProxySetting As Integer = 0 To 2
                Dim sProxy As New DataObjectV69.Device.AdminSetting.Network.Parameter.CProxySetting
                With sProxy
                    ' The default indexes are "1", "2" and "3", and a ProxySetting from the
                    ' message overwrites Index with its own text.
                    .Index = (intProxySetting + 1).ToString()
                End With
                .ProxySettingList.Add(sProxy)
            Next

            ' ProxyListからProxySettingListを取得する
            xmlNodeList = xmlDoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
            ' Nodes fill slots by position, whatever their Index text says. For example, with two
            ' ProxySetting elements, slots 0 and 1 take their values and slot 2 keeps only its
            ' default Index "3".
            For Each xmlNode In xmlNodeList
                ' Loading each ProxySetting into its own document makes the "//ProxySetting/..."
                ' paths below search only this entry instead of the whole message.
                xmlDoc2.LoadXml(xmlNode.OuterXml)
                ' All five children are required: a missing one makes InnerText throw, and with no
                ' Catch here the exception reaches the caller.
                .ProxySettingList(intProxyList).Index = xmlDoc2.SelectSingleNode("//ProxySetting/Index").InnerText
                .ProxySettingList(intProxyList).Ssl = xmlDoc2.SelectSingleNode("//ProxySetting/Ssl").InnerText
                .ProxySettingList(intProxyList).Address = xmlDoc2.SelectSingleNode("//ProxySetting/Address").InnerText
                .ProxySettingList(intProxyList).PortNo = xmlDoc2.SelectSingleNode("//ProxySetting/PortNo").InnerText
                .ProxySettingList(intProxyList).Directory = xmlDoc2.SelectSingleNode("//ProxySetting/Directory").InnerText
                intProxyList += 1
            Next
        End With
        ' 9205 E

        Return True

    End Function


    ''' <summary>
    ''' Follows the same pattern as the Snmp method, replacing SingleSignOnService wholesale; a
    ''' missing element throws to the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)
        'SingleSignOnService要素を取得
        Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//SingleSignOnService")

        'XMLからClassに変換します
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.CSingleSignOnService))
        Dim obj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If (obj IsNot Nothing) Then
            DeviceNetworkSetting.SingleSignOnService = CType(obj, DataObjectV69.Device.AdminSetting.Network.CSingleSignOnService)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deserializes WindowsNetwork, then overrides selected Wins and SMB fields from text nodes,
    ''' rebuilds and pads the WINS server list, and maps SmbSetting onto NtlmSetting. A missing
    ''' WindowsNetwork element leaves xmlWin as Nothing, so OuterXml throws and the Catch returns
    ''' False.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        'メッセージの解析
        Dim xmlNode As Xml.XmlNode
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlWin As Xml.XmlNode = xmlDoc.SelectSingleNode("//WindowsNetwork")  ' WindowsNetwork要素を取得
        Dim intWsi As Integer = 0
        ' Wins要素を取得
        Dim wsi As DataObjectV69.Device.AdminSetting.Network.Parameter.CWinsServer
        Dim xmlNodeList As Xml.XmlNodeList
        Dim serializer As Xml.Serialization.XmlSerializer
        Dim obj As Object
        Try
            'XMLからClassに変換します
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV69.Device.AdminSetting.Network.CWindowsNetwork))
            obj = serializer.Deserialize(New System.IO.StringReader(xmlWin.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.WindowsNetwork = CType(obj, DataObjectV69.Device.AdminSetting.Network.CWindowsNetwork)
                With DeviceNetworkSetting.WindowsNetwork.Wins
                    ' A path that starts with "//" searches the whole document even when it is
                    ' called on xmlWin. Each field is overwritten only when its text node exists,
                    ' and otherwise keeps the deserialized value.
                    If xmlWin.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
                        .AutoObtainSetting = xmlWin.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                    End If
                    If xmlWin.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
                        .Enable = xmlWin.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                    End If
                    If xmlWin.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
                        .NodeType = xmlWin.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                    End If

                    ' The WINS list is rebuilt the same way as the DNS list, so it holds only the
                    ' Server entries found here plus the padding.
                    xmlNodeList = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
                    .WinsServerList = Nothing '省略対応
                    .WinsServerList = New DataObjectV69.Device.AdminSetting.Network.Parameter.CWinsServerList
                    For Each xmlNode In xmlNodeList
                        wsi = New DataObjectV69.Device.AdminSetting.Network.Parameter.CWinsServer
                        wsi.Index = isNullStr(xmlNode.SelectSingleNode("Index/text()", nsmgr))
                        wsi.IpAddress = isNullStr(xmlNode.SelectSingleNode("IpAddress/text()", nsmgr))

                        If xmlNode.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                            wsi.Priority = isNullStr(xmlNode.SelectSingleNode("Priority/text()", nsmgr))
                        End If

                        .WinsServerList.Add(wsi.Copy)
                        intWsi += 1
                    Next xmlNode
                    ' The loop runs from the number of servers read up to 1, which pads the list
                    ' to at least two entries. For example, 0 servers adds two empty entries, 1
                    ' server adds one, and 2 or more add none.
                    For intWsi = intWsi To 1
                        wsi = New DataObjectV69.Device.AdminSetting.Network.Parameter.CWinsServer
                        .WinsServerList.Add(wsi.Copy)
                    Next intWsi

                End With
                '#2828 S
                With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                    ' Uses the same overwrite-only-when-present rule as the Wins fields above.
                    If xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) IsNot Nothing Then
                        .ServerCommon.SmbServer = xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value
                    End If
                    If xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) IsNot Nothing Then
                        .ServerCommon.SmbProtocol = xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value
                    End If

                    If xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) IsNot Nothing Then
                        .FileSharingSetting.SmbFileSharing = xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value
                    End If

                    If xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr) IsNot Nothing Then
                        .ServerCommon.SmbMsgSigningSetting = xmlWin.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr).Value
                    End If
                End With
                ' The SmbSetting text is copied into NtlmSetting only when the message has
                ' SmbSetting text and no NtlmSetting text. When NtlmSetting text is present, the
                ' deserialized value is kept.
                If xmlWin.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing AndAlso _
                   xmlWin.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) IsNot Nothing Then
                    With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                        .NtlmSetting = xmlWin.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value
                    End With
                End If
                '#2828 E
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            serializer = Nothing
            obj = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Confirms that the response element exists and then reads MaxEntry. A malformed message
    ''' throws from LoadXml, which sits outside the Try. An exception inside the Try is caught, and
    ''' the function ends without a Return, so Visual Basic returns False, the default for Boolean.
    ''' </summary>
    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV69.Device.UserAuth.CAuthCapability) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)
        'AppResGetAuthCapability要素を取得
        Dim xmlNode As Xml.XmlNode
        Try
            ' Only this lookup uses the "m" prefix, so AppResGetAuthCapability must be in
            ' MessageNamespace, while the MaxEntry path below matches no-namespace elements
            ' anywhere in the message.
            xmlNode = xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
            If xmlNode Is Nothing Then
                Return False
            End If

            ' When there is no MaxEntry text node, Value is read on Nothing and throws, and the
            ' Catch below handles it.
            AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value

            Return True

        Catch ex As Exception
            ' Control falls out of the function from here, so the caller receives False.
            xmlNode = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Checks for the namespaced response element, reads the serial number, and builds a new
    ''' FunctionStatusList from the FunctionStatus elements. There is no Catch, so any missing value
    ''' throws to the caller instead of returning False.
    ''' </summary>
    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As DataObjectV69.Device.AdminInfo.CEnableFunctionInfo) As Boolean
        'メッセージの解析
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        'NamespaceManager生成
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        'Namespace登録
        nsmgr.AddNamespace("m", MessageNamespace)
        'AppResGetEnableFunctionInfo要素を取得
        Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)
        Dim intFs As Integer
        Dim fs As DataObjectV69.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
        If xmlNode Is Nothing Then
            Return False
        Else

            ' The serial number text is required; without it Value is read on Nothing and throws.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            EnableFunctionInfo.FunctionStatusList = New DataObjectV69.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

            intFs = 0
            ' xmlNode is reused as the loop variable, and intFs tracks the current FunctionStatus
            ' position.
            For Each xmlNode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
                fs = New DataObjectV69.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
                ' Starting with "//" makes this search the whole document, so Item(intFs) takes
                ' the FunctionCode text at the same position as the current FunctionStatus. For
                ' example, the third FunctionStatus (intFs = 2) takes the third FunctionCode text.
                ' The pairing holds only when each FunctionStatus has one FunctionCode and one
                ' Status text, and an index past the end gives Nothing, so Value throws.
                fs.FunctionCode = xmlNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(intFs).Value
                fs.Status = xmlNode.SelectNodes("//FunctionStatus/Status/text()").Item(intFs).Value
                EnableFunctionInfo.FunctionStatusList.Add(fs.Copy)
                intFs += 1


            Next xmlNode


        End If
        ' Returns True whenever the response element was found, even when the FunctionStatusList
        ' stays empty.
        Return True
    End Function

End Class
End Namespace
