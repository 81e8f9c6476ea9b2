' Parses device response XML into the data objects that callers pass by reference: network
' settings, the authentication capability and the enabled functions. Each SetDeviceNetworkSetting_
' method loads the message, finds its section with a // search, and hands that element's OuterXml
' to an XmlSerializer for the matching type; the result goes into one property of
' DeviceNetworkSetting. The TCP/IP, WebService and WindowsNetwork methods then rebuild server and
' proxy lists by reading nodes directly. SetAuthCapability and SetEnableFunctionInfo instead
' require a response root in MessageNamespace and copy values out by XPath. The methods share no
' state.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting

Namespace Utility

Partial Public Class CMessageUtility

#Region "DeviceNetworkSetting"

#Region "SNMP"

    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim retUnit As Object
        Dim xdoc As New System.Xml.XmlDocument
        ' XmlResolver is cleared before LoadXml, so loading resolves no external resources; every
        ' parser in this file opens the same way.
        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        ' The prefix m is bound to MessageNamespace, but the network-setting paths are unprefixed.
        ' Under XPath rules they therefore match only elements in no namespace.
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim RetNode As System.Xml.XmlNode

        ' This method has no Try. A missing Snmp element leaves RetNode as Nothing and
        ' RetNode.OuterXml throws to the caller, and malformed xmlMessage throws from LoadXml.
        ' False is returned only when Deserialize yields Nothing.
        RetNode = xdoc.SelectSingleNode("//Snmp")
        Dim serializer As System.Xml.Serialization.XmlSerializer
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.CSnmp))
        retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
        If retUnit IsNot Nothing Then
            DeviceNetworkSetting.Snmp = retUnit
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "TCP/IP"

    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xdoc As New System.Xml.XmlDocument
        Dim DNSNamelist As Integer = 0

        Dim DiffieHellmanInfo As New DataObjectV613.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo

        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim RetNode As System.Xml.XmlNode
        RetNode = xdoc.SelectSingleNode("//TcpipGeneral")
        Dim serializer As System.Xml.Serialization.XmlSerializer
        Dim retall As Object
        Dim DNSServerData As DataObjectV613.Device.AdminSetting.Network.Parameter.CDnsServer
        Dim RetNodeList As System.Xml.XmlNodeList
        Try
            '2009.12.09　追加
            'DNSサーバーリスト取得
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.CTcpipGeneral))
            ' The whole TcpipGeneral section is deserialized first, and then parts of it are
            ' overwritten from the raw nodes below.
            retall = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))

            If retall IsNot Nothing Then
                DeviceNetworkSetting.TcpipGeneral = retall
                With DeviceNetworkSetting.TcpipGeneral.Dns
                    RetNodeList = xdoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                    '-----------DNSServerList設定
                    .DNSServerList = Nothing
                    ' The deserialized DNS list is replaced by one rebuilt from the raw Server
                    ' nodes, with one CDnsServer per node in document order. Priority is set only
                    ' when the node has Priority text; otherwise the new object's default stays.
                    .DNSServerList = New DataObjectV613.Device.AdminSetting.Network.Parameter.CDNSServerList
                    For Each elm As System.Xml.XmlNode In RetNodeList
                        DNSServerData = New DataObjectV613.Device.AdminSetting.Network.Parameter.CDnsServer

                        ' The paths are relative, so they read only the children of this Server.
                        DNSServerData.Index = isNullStr(elm.SelectSingleNode("Index/text()", nsmgr))
                        DNSServerData.IpAddress = isNullStr(elm.SelectSingleNode("IpAddress/text()", nsmgr))
                        If elm.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                            DNSServerData.Priority = isNullStr(elm.SelectSingleNode("Priority/text()", nsmgr))
                        End If
                        .DNSServerList.Add(DNSServerData.Copy)
                        DNSNamelist += 1
                    Next
                    ' dnsIpv4Count holds the IPv4 count because DNSNamelist is reused as the
                    ' padding loop counter below.
                    Dim dnsIpv4Count As Integer = DNSNamelist
                    '-----------DNSServerIpv6List設定
                    .DNSIpv6ServerList = Nothing
                    .DNSIpv6ServerList = New DataObjectV613.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList
                    For Each elm As System.Xml.XmlNode In xdoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                        DNSServerData = New DataObjectV613.Device.AdminSetting.Network.Parameter.CDnsServer

                        DNSServerData.Index = isNullStr(elm.SelectSingleNode("Index/text()", nsmgr))
                        DNSServerData.IpAddress = isNullStr(elm.SelectSingleNode("IpAddress/text()", nsmgr))
                        If elm.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                            DNSServerData.Priority = isNullStr(elm.SelectSingleNode("Priority/text()", nsmgr))
                        End If
                        .DNSIpv6ServerList.Add(DNSServerData.Copy)
                    Next
                    ' Only the IPv4 list is padded with blank servers, up to eight entries. With 3
                    ' parsed servers the loop runs for 3 to 7, adding 5 blanks for 8 in all; with
                    ' 8 or more it runs zero times. The IPv6 list is never padded.
                    For DNSNamelist = dnsIpv4Count To 7
                        DNSServerData = New DataObjectV613.Device.AdminSetting.Network.Parameter.CDnsServer
                        .DNSServerList.Add(DNSServerData.Copy)
                    Next


                End With

                '2009.12.30　追加 IPSec ipsecPolicy取得追加
                xdoc.LoadXml(xmlMessage)
                ' The message is reloaded before the IPsec values are read. Each path is absolute
                ' and read through InnerText, so a missing node throws and the Catch returns
                ' False, by which time TcpipGeneral has already been replaced.
                With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                    .Cookie = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                    .DefaultAction = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                    .IpsecSettingPassedIcmp = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                    .IpsecSettingPassedIcmpV6 = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                    .VerificationStrength.ExpirationDate = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                    .VerificationStrength.KeyDirections = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                    .VerificationStrength.Chain = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                    .VerificationStrength.LapseConfirmation = xdoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                End With

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure inside the Try returns False. LoadXml runs before the Try, so malformed
            ' XML still throws to the caller.
            Return False
        Finally
            serializer = Nothing
            retall = Nothing
            DNSServerData = Nothing
        End Try
    End Function

#End Region

#Region "TcpSocket"

    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim retUnit As Object
        Dim xdoc As New System.Xml.XmlDocument
        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim RetNode As System.Xml.XmlNode

        ' Same shape as the SNMP parser: there is no Try, so a missing TcpSocket element or bad
        ' XML throws instead of returning False.
        RetNode = xdoc.SelectSingleNode("//TcpSocket")
        Dim serializer As System.Xml.Serialization.XmlSerializer
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.CTcpSocket))
        retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
        If retUnit IsNot Nothing Then
            DeviceNetworkSetting.TcpSocket = retUnit
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "WebService"

    Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xdoc As New System.Xml.XmlDocument
        Dim RetNode As System.Xml.XmlNode
        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)

        ' Each of the four sections is optional. A missing element leaves the current property
        ' untouched, and a present one is deserialized and assigned. The first Deserialize that
        ' yields Nothing returns False, and the sections already assigned stay in place.
        RetNode = xdoc.SelectSingleNode("//WebService")
        If RetNode IsNot Nothing Then
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.Parameter.CWebService))
            Dim retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
            If retUnit IsNot Nothing Then
                DeviceNetworkSetting.WebService.WebService = retUnit
            Else
                Return False
            End If
        End If

        RetNode = xdoc.SelectSingleNode("//ScanService")
        If RetNode IsNot Nothing Then
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.Parameter.CScanService))
            Dim retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
            If retUnit IsNot Nothing Then
                DeviceNetworkSetting.WebService.ScanService = retUnit
            Else
                Return False
            End If
        End If

        RetNode = xdoc.SelectSingleNode("//PrintService")
        If RetNode IsNot Nothing Then
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.Parameter.CPrintService))
            Dim retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
            If retUnit IsNot Nothing Then
                DeviceNetworkSetting.WebService.PrintService = retUnit
            Else
                Return False
            End If
        End If

        RetNode = xdoc.SelectSingleNode("//DistributedScanSetting")
        If RetNode IsNot Nothing Then
            Dim serializer As System.Xml.Serialization.XmlSerializer
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
            Dim retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
            If retUnit IsNot Nothing Then
                DeviceNetworkSetting.WebService.DistributedScanSetting = retUnit
            Else
                Return False
            End If
        End If

        '-----------DpwsExtensionSetting設定
        RetNode = xdoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
        ' Enable is copied as raw text, and only when the node exists.
        If RetNode IsNot Nothing Then
            DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = RetNode.InnerText
        End If
        '2010/10/04 上記、3行が追加されました
        With DeviceNetworkSetting.WebService.DpwsExtensionSetting
            Dim ProxySettingData As Device.AdminSetting.Network.Parameter.CProxySetting
            Dim RetNodeList As System.Xml.XmlNodeList
            Dim Num As Integer = 0
            ' The proxy list is cleared and refilled with three blank entries, indexed "1", "2"
            ' and "3", before reading. A message with fewer ProxySetting elements therefore still
            ' yields three entries, the unmatched ones blank.
            .ProxySettingList.ItemClear()

            Dim xdoc1 As New System.Xml.XmlDocument
            xdoc1.XmlResolver = Nothing

            For i = 0 To 2
                ProxySettingData = New Device.AdminSetting.Network.Parameter.CProxySetting
                With ProxySettingData
                    .Index = (i + 1).ToString
                End With
                .ProxySettingList.Add(ProxySettingData)
            Next

            RetNodeList = xdoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
            For Each RetNode In RetNodeList
                ' Each ProxySetting is loaded into its own document so that the //ProxySetting
                ' paths see only that element's children; run against xdoc, they would always hit
                ' the first ProxySetting. The Num-th element overwrites the Num-th prefilled
                ' entry, including its Index, and only three slots exist to receive them. A
                ' missing child node throws to the caller.
                xdoc1.LoadXml(RetNode.OuterXml)
                .ProxySettingList.Item(Num).Index = xdoc1.SelectSingleNode("//ProxySetting/Index").InnerText
                .ProxySettingList.Item(Num).Ssl = xdoc1.SelectSingleNode("//ProxySetting/Ssl").InnerText
                .ProxySettingList.Item(Num).Address = xdoc1.SelectSingleNode("//ProxySetting/Address").InnerText
                .ProxySettingList.Item(Num).PortNo = xdoc1.SelectSingleNode("//ProxySetting/PortNo").InnerText
                .ProxySettingList.Item(Num).Directory = xdoc1.SelectSingleNode("//ProxySetting/Directory").InnerText
                Num += 1
            Next
        End With

        ' True is returned even when the message has no DpwsExtensionSetting node.
        Return True

    End Function

#End Region

#Region "SingleSignOn"

    Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim retUnit As Object
        Dim xdoc As New System.Xml.XmlDocument
        Dim RetNode As System.Xml.XmlNode


        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)


        RetNode = xdoc.SelectSingleNode("//SingleSignOnService")
        Dim serializer As System.Xml.Serialization.XmlSerializer
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.CSingleSignOnService))
        retUnit = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))
        If retUnit IsNot Nothing Then
            DeviceNetworkSetting.SingleSignOnService = retUnit
            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region "WindowsNetwork"

    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xdoc As New System.Xml.XmlDocument

        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim RetNode As System.Xml.XmlNode
        RetNode = xdoc.SelectSingleNode("//WindowsNetwork")
        Dim Winsnamelist As Integer = 0
        Dim WinsServerData As DataObjectV613.Device.AdminSetting.Network.Parameter.CWinsServer
        Dim RetNodeList As System.Xml.XmlNodeList
        Dim serializer As System.Xml.Serialization.XmlSerializer
        Dim retall As Object
        Try
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.Network.CWindowsNetwork))
            retall = serializer.Deserialize(New System.IO.StringReader(RetNode.OuterXml))

            If retall IsNot Nothing Then
                DeviceNetworkSetting.WindowsNetwork = retall
                With DeviceNetworkSetting.WindowsNetwork.Wins
                    ' A path starting with // searches the whole document even when it is called
                    ' on RetNode, so each lookup reads the first match in the message. Each Wins
                    ' value is overwritten only when its text node exists; otherwise the
                    ' deserialized value stays.
                    If RetNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
                        .AutoObtainSetting = RetNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                    End If
                    If RetNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
                        .Enable = RetNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                    End If
                    If RetNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
                        .NodeType = RetNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                    End If
                    RetNodeList = xdoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                    ' As with DNS, the WINS list is replaced by one rebuilt from the raw Server
                    ' nodes in document order.
                    .WinsServerList = Nothing
                    .WinsServerList = New DataObjectV613.Device.AdminSetting.Network.Parameter.CWinsServerList
                    For Each elm As System.Xml.XmlNode In RetNodeList
                        WinsServerData = New DataObjectV613.Device.AdminSetting.Network.Parameter.CWinsServer

                        ' The paths are relative, so they read only the children of this Server.
                        WinsServerData.Index = isNullStr(elm.SelectSingleNode("Index/text()", nsmgr))
                        WinsServerData.IpAddress = isNullStr(elm.SelectSingleNode("IpAddress/text()", nsmgr))
                        If elm.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                            WinsServerData.Priority = isNullStr(elm.SelectSingleNode("Priority/text()", nsmgr))
                        End If
                        .WinsServerList.Add(WinsServerData.Copy)
                        Winsnamelist += 1
                    Next
                    ' Pads the WINS list to two entries. With 0 parsed servers the loop runs for 0
                    ' and 1, adding two blanks; 1 parsed server adds one blank, and 2 or more add
                    ' none.
                    For Winsnamelist = Winsnamelist To 1
                        WinsServerData = New DataObjectV613.Device.AdminSetting.Network.Parameter.CWinsServer
                        .WinsServerList.Add(WinsServerData.Copy)
                    Next


                End With
                '2010/02/06追加
                With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                    ' The SMB values are read from ServerSetting elements in the message but
                    ' stored under SmbServerSetting, each only when its text exists.
                    If RetNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) IsNot Nothing Then
                        .ServerCommon.SmbServer = RetNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value
                    End If

                    If RetNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) IsNot Nothing Then
                        .ServerCommon.SmbProtocol = RetNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value
                    End If

                    If RetNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) IsNot Nothing Then
                        .FileSharingSetting.SmbFileSharing = RetNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value
                    End If
                End With
                'Ver9追加
                If RetNode.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing AndAlso RetNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) IsNot Nothing Then
                    ' SmbSetting text fills NtlmSetting only when the message has SmbSetting text
                    ' and no NtlmSetting text; when NtlmSetting is present, the deserialized value
                    ' is kept.
                    With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                        .NtlmSetting = RetNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value
                    End With
                End If

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure inside the Try returns False, and properties already assigned, including
            ' WindowsNetwork itself, stay as set.
            Return False
        Finally
            serializer = Nothing
            retall = Nothing
        End Try

    End Function

#End Region

#End Region

#Region "AuthCapability"

    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV613.Device.UserAuth.CAuthCapability) As Boolean

        Dim xdoc As New System.Xml.XmlDocument
        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim RetNode As System.Xml.XmlNode
        Try
            ' The response root must be AppResGetAuthCapability in MessageNamespace; without it
            ' the method returns False at once.
            RetNode = xdoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
            If RetNode Is Nothing Then Return False

            ' MaxEntry is the first MaxEntry text node anywhere in the message; if there is none,
            ' .Value throws and the Catch runs.
            AuthCapability.MaxEntry = xdoc.SelectSingleNode("//MaxEntry/text()").Value
            Return True
        Catch ex As Exception
            ' After the Catch the function ends without a Return, so VB returns the Boolean
            ' default, False.
            RetNode = Nothing
        End Try
    End Function

#End Region
    '2011/04/19-----------------------------------------------------
#Region "EnableFunctionInfo"

    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As DataObjectV613.Device.AdminInfo.CEnableFunctionInfo) As Boolean

        Dim xdoc As New System.Xml.XmlDocument
        xdoc.XmlResolver = Nothing
        xdoc.LoadXml(xmlMessage)
        Dim nsmgr As New System.Xml.XmlNamespaceManager(xdoc.NameTable)
        ' 「名前空間」と「プレフィックス」の関連付け
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim RetNode As System.Xml.XmlNode
        Dim data As DataObjectV613.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus

        ' There is no Try in this method. After the root check, any missing node throws to the
        ' caller.
        RetNode = xdoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)
        If RetNode Is Nothing Then Return False

        ' The DeviceSerialNumber text must exist. FunctionStatusList is replaced with a new empty
        ' list on each call.
        EnableFunctionInfo.DeviceSerialNumber = xdoc.SelectSingleNode("//DeviceSerialNumber/text()").Value()
        EnableFunctionInfo.FunctionStatusList = New DataObjectV613.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
        Dim cnt As Integer = 0
        For Each elm As System.Xml.XmlNode In xdoc.SelectNodes("//FunctionStatusList/FunctionStatus")

            data = New DataObjectV613.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
            ' The // path searches the whole document, not elm, so Item(cnt) takes the cnt-th
            ' FunctionCode and Status text in document order. For the second FunctionStatus, cnt
            ' is 1 and the second of each is read. The pairing holds only when every
            ' FunctionStatus has exactly one of each text node.
            data.FunctionCode = elm.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(cnt).Value
            data.Status = elm.SelectNodes("//FunctionStatus/Status/text()").Item(cnt).Value
            EnableFunctionInfo.FunctionStatusList.Add(data.Copy)
            cnt += 1
        Next
        ' Returns True whenever the root was found and no lookup threw, even when
        ' FunctionStatusList is empty.
        Return True
    End Function

#End Region
    '2011/04/19-----------------------------------------------------
End Class

End Namespace
