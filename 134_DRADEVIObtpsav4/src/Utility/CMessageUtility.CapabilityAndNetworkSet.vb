' Shared parsers that fill device network, authentication, function-status and security data
' objects from an XML response string. Every method loads the string into its own XmlDocument and
' binds the prefix m to MessageNamespace. Each writes its results into the ByRef target it
' receives, and no state is shared between calls. Large sections become objects through
' XmlSerializer, fed from a node's OuterXml. Selected fields are then re-read with XPath, and
' these reads overwrite or pad what the serializer produced. A True result means parsing reached
' the end; a False result or an exception can come after some fields of the target were already
' updated.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace Utility
    Partial Public Class CMessageUtility

#Region "SetMessagexxxx"
#Region "AdminSetting"

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.TcpipGeneral with the deserialized TcpipGeneral element.
        ''' It then blanks the IPsec pre-shared keys, rebuilds both DNS server lists by hand and
        ''' re-reads eight IpsecPolicy values. Any exception is caught and gives False, including a
        ''' missing TcpipGeneral element, which fails at OuterXml. By that point TcpipGeneral may
        ''' already have been replaced.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim col As Integer = 0
            Dim xmlDocument As New XmlDocument
            Dim tmp_xmlNode As XmlNode
            Dim tmp_nsmgr As XmlNamespaceManager
            Dim dXmlNodeList As XmlNodeList

            Dim diffieHellmanInfo As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo

            xmlDocument.LoadXml(xmlMessage)
            tmp_nsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
            tmp_nsmgr.AddNamespace("m", MessageNamespace)
            ' The // path returns the first TcpipGeneral element anywhere in the message. A
            ' Nothing result only fails later at OuterXml, which is inside the Try.
            tmp_xmlNode = xmlDocument.SelectSingleNode("//TcpipGeneral")

            Dim dns As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDnsServer
            Dim obj As Object
            Try
                Dim dGenCoreClass As XmlSerializer
                dGenCoreClass = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CTcpipGeneral))
                obj = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
                If Not obj Is Nothing Then
                    ' Assigning obj replaces the whole TcpipGeneral object, so nothing from an
                    ' earlier value survives. Every later step in this block edits the new object.
                    DeviceNetworkSetting.TcpipGeneral = obj
                    With DeviceNetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress
                        ' Each PfsInfoList entry gets its three pre-shared key fields set to empty
                        ' strings, whatever the message carried. An empty list skips the loop,
                        ' because 0 To -1 runs no passes.
                        For i As Integer = 0 To .PfsInfoList.Count - 1
                            .PfsInfoList(i).PreSharedKey = ""
                            .PfsInfoList(i).PreSharedKeyHex = ""
                            .PfsInfoList(i).PreSharedKeyString = ""
                        Next
                    End With

                    With DeviceNetworkSetting.TcpipGeneral.Dns
                        ' The Server nodes are taken from the XML document rather than from the
                        ' deserialized object, so the lists below reflect only these nodes.
                        dXmlNodeList = xmlDocument.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                        ' Setting Nothing and then a new list discards whatever DNSServerList the
                        ' serializer built, so each Server node is added exactly once.
                        .DNSServerList = Nothing
                        .DNSServerList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDNSServerList
                        For Each dXmlNode As XmlNode In dXmlNodeList
                            dns = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDnsServer
                            ' The paths are relative, so they read only the children of this Server.
                            dns.Index = isNullStr(dXmlNode.SelectSingleNode("Index/text()", tmp_nsmgr))
                            dns.IpAddress = isNullStr(dXmlNode.SelectSingleNode("IpAddress/text()", tmp_nsmgr))
                            ' Priority is assigned only when this Server has a Priority text node.
                            ' Otherwise the field keeps whatever a new CDnsServer holds.
                            If Not dXmlNode.SelectSingleNode("Priority/text()", tmp_nsmgr) Is Nothing Then
                                dns.Priority = isNullStr(dXmlNode.SelectSingleNode("Priority/text()", tmp_nsmgr))
                            End If
                            ' The list receives dns.Copy rather than dns itself. col counts the
                            ' IPv4 servers for the padding step further down.
                            .DNSServerList.Add(dns.Copy)
                            col += 1
                        Next
                        ' The count is saved before the IPv6 loop, which does not touch col.
                        Dim dnsIpv4Count As Integer = col

                        ' The IPv6 list is rebuilt the same way from Ipv6ServerList/Server nodes,
                        ' but it is not padded afterwards.
                        .DNSIpv6ServerList = Nothing
                        .DNSIpv6ServerList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList
                        For Each dXmlNode As XmlNode In xmlDocument.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                            dns = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDnsServer
                            dns.Index = isNullStr(dXmlNode.SelectSingleNode("Index/text()", tmp_nsmgr))
                            dns.IpAddress = isNullStr(dXmlNode.SelectSingleNode("IpAddress/text()", tmp_nsmgr))
                            If Not dXmlNode.SelectSingleNode("Priority/text()", tmp_nsmgr) Is Nothing Then
                                dns.Priority = isNullStr(dXmlNode.SelectSingleNode("Priority/text()", tmp_nsmgr))
                            End If
                            .DNSIpv6ServerList.Add(dns.Copy)
                        Next

                        ' dnsIpv4Count is the number of servers the first loop read. Empty servers are
                        ' appended to DNSServerList from it through 7. For example, one Server node adds
                        ' seven empty entries (1 through 7). At 8 or more, nothing is added.
                        For col = dnsIpv4Count To 7
                            dns = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDnsServer
                            .DNSServerList.Add(dns.Copy)
                        Next
                    End With

                    ' The IpsecPolicy reads below run against this second load of the same message
                    ' string.
                    xmlDocument.LoadXml(xmlMessage)

                    With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                        ' These eight reads use InnerText on nodes that must exist. If any element
                        ' is missing, the call on Nothing throws and the Catch returns False.
                        ' TcpipGeneral has already been replaced by then, with the key blanking
                        ' and DNS lists applied.
                        .Cookie = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                        .DefaultAction = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                        .IpsecSettingPassedIcmp = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                        .IpsecSettingPassedIcmpV6 = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                        .VerificationStrength.ExpirationDate = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                        .VerificationStrength.KeyDirections = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                        .VerificationStrength.Chain = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                        .VerificationStrength.LapseConfirmation = xmlDocument.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                    End With

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Every exception ends here, so callers see only False and cannot tell a parse
                ' error from a missing section.
                Return False
            Finally
                obj = Nothing
                dns = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.TcpSocket with the deserialized first TcpSocket element.
        ''' There is no Try, so a missing TcpSocket element or content the serializer rejects raises
        ''' an exception to the caller instead of returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim dXmlDocument As New XmlDocument
            dXmlDocument.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(dXmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim tmp_xmlNode As XmlNode = dXmlDocument.SelectSingleNode("//TcpSocket")
            Dim dGenCoreClass As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CTcpSocket))
            Dim obj As Object = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
            If Not obj Is Nothing Then
                DeviceNetworkSetting.TcpSocket = obj
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Fills the WebService sub-objects and the DPWS extension settings. Each of WebService,
        ''' ScanService, PrintService and DistributedScanSetting is optional; when absent, the
        ''' matching sub-object is left untouched. A section that deserializes to Nothing returns
        ''' False at once, keeping sections assigned before it. There is no Try, so serializer
        ''' errors and missing ProxySetting children reach the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim dXmlDocument As New XmlDocument
            dXmlDocument.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(dXmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Each section is searched anywhere in the document with //, so the first element of
            ' that name wins wherever it sits.
            Dim tmp_xmlNode As XmlNode = dXmlDocument.SelectSingleNode("//WebService")
            If Not tmp_xmlNode Is Nothing Then
                Dim dGenCoreClass As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CWebService))
                Dim obj As Object = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WebService.WebService = obj
                Else : Return False
                End If
            End If

            tmp_xmlNode = dXmlDocument.SelectSingleNode("//ScanService")
            If Not tmp_xmlNode Is Nothing Then
                Dim dGenCoreClass As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CScanService))
                Dim obj As Object = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WebService.ScanService = obj
                Else : Return False
                End If
            End If

            tmp_xmlNode = dXmlDocument.SelectSingleNode("//PrintService")
            If Not tmp_xmlNode Is Nothing Then
                Dim dGenCoreClass As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CPrintService))
                Dim obj As Object = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WebService.PrintService = obj
                Else : Return False
                End If
            End If

            tmp_xmlNode = dXmlDocument.SelectSingleNode("//DistributedScanSetting")
            If Not tmp_xmlNode Is Nothing Then
                Dim dGenCoreClass As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
                Dim obj As Object = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WebService.DistributedScanSetting = obj
                Else : Return False
                End If
            End If

            ' Enable is copied as raw InnerText only when the element exists. Otherwise the
            ' current Enable value stays.
            tmp_xmlNode = dXmlDocument.SelectSingleNode("//DpwsExtensionSetting/Enable")
            If Not tmp_xmlNode Is Nothing Then
                DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = tmp_xmlNode.InnerText
            End If

            With DeviceNetworkSetting.WebService.DpwsExtensionSetting
                Dim dHypertext As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CProxySetting
                Dim dHtmlDoc As New XmlDocument
                Dim index As Integer = 0
                ' After ItemClear, three fresh entries with Index "1", "2" and "3" are added. This
                ' gives slots for up to three ProxySetting nodes before any XML is read.
                .ProxySettingList.ItemClear()
                For i As Integer = 0 To 2
                    dHypertext = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CProxySetting
                    dHypertext.Index = (i + 1).ToString
                    .ProxySettingList.Add(dHypertext)
                Next

                ' ProxySetting nodes overwrite the slots in document order: the first node fills
                ' slot 0, the second slot 1, and so on. With a single node, slots 1 and 2 keep
                ' their defaults with Index "2" and "3".
                Dim dXmlNodeList As XmlNodeList = dXmlDocument.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
                For Each dXmlNode As XmlNode In dXmlNodeList
                    ' Each node is loaded into its own small document so the //ProxySetting/...
                    ' paths below can reach only that node's children. On the full document they
                    ' would always hit the first ProxySetting.
                    dHtmlDoc.LoadXml(dXmlNode.OuterXml)
                    ' Index from the XML replaces the 1-based default. Each of these five children
                    ' must exist, since InnerText on a missing node throws.
                    .ProxySettingList(index).Index = dHtmlDoc.SelectSingleNode("//ProxySetting/Index").InnerText
                    .ProxySettingList(index).Ssl = dHtmlDoc.SelectSingleNode("//ProxySetting/Ssl").InnerText
                    .ProxySettingList(index).Address = dHtmlDoc.SelectSingleNode("//ProxySetting/Address").InnerText
                    .ProxySettingList(index).PortNo = dHtmlDoc.SelectSingleNode("//ProxySetting/PortNo").InnerText
                    .ProxySettingList(index).Directory = dHtmlDoc.SelectSingleNode("//ProxySetting/Directory").InnerText
                    index += 1
                Next
            End With

            ' True is returned even when none of the optional sections were present.
            Return True
        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.SingleSignOnService with the deserialized first
        ''' SingleSignOnService element. It returns False only when the serializer yields Nothing.
        ''' Without a Try, a missing element or rejected content throws to the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim dXmlDocument As New XmlDocument
            dXmlDocument.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(dXmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim tmp_xmlNode As XmlNode = dXmlDocument.SelectSingleNode("//SingleSignOnService")
            Dim dGenCoreClass As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CSingleSignOnService))
            Dim obj As Object = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
            If Not obj Is Nothing Then
                DeviceNetworkSetting.SingleSignOnService = obj
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.WindowsNetwork with the deserialized WindowsNetwork
        ''' element. It then overwrites selected WINS, SMB server and scan fields from text nodes
        ''' and rebuilds the WINS server list. Exceptions are caught and give False, and the Finally
        ''' only clears obj.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim col As Integer = 0
            Dim xmlDocument As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim tmp_xmlNode As XmlNode
            Dim tmp_xmlNode_s As XmlNodeList

            xmlDocument.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            tmp_xmlNode = xmlDocument.SelectSingleNode("//WindowsNetwork")
            Dim obj As Object
            Try
                Dim dGenCoreClass As XmlSerializer
                dGenCoreClass = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CWindowsNetwork))
                obj = dGenCoreClass.Deserialize(New StringReader(tmp_xmlNode.OuterXml))
                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WindowsNetwork = obj

                    With DeviceNetworkSetting.WindowsNetwork.Wins
                        ' These calls are made on tmp_xmlNode, but a path starting with // is
                        ' evaluated from the document root, so each lookup searches the whole
                        ' message. A field is set only when its text node exists; otherwise the
                        ' deserialized value stays.
                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) Is Nothing Then
                            .AutoObtainSetting = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                        End If

                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) Is Nothing Then
                            .Enable = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                        End If

                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) Is Nothing Then
                            .NodeType = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                        End If

                        ' The WINS list is discarded and rebuilt from the Server nodes, which are
                        ' counted in col for the padding loop below.
                        tmp_xmlNode_s = xmlDocument.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
                        .WinsServerList = Nothing
                        .WinsServerList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CWinsServerList
                        Dim dXmlNode As XmlNode
                        For Each dXmlNode In tmp_xmlNode_s
                            Dim wins As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CWinsServer
                            ' The paths are relative, so they read only the children of this Server.
                            wins.Index = isNullStr(dXmlNode.SelectSingleNode("Index/text()", nsmgr))
                            wins.IpAddress = isNullStr(dXmlNode.SelectSingleNode("IpAddress/text()", nsmgr))
                            If Not dXmlNode.SelectSingleNode("Priority/text()", nsmgr) Is Nothing Then
                                wins.Priority = isNullStr(dXmlNode.SelectSingleNode("Priority/text()", nsmgr))
                            End If

                            .WinsServerList.Add(wins.Copy)
                            col += 1
                        Next

                        ' Pads the list to at least two entries. col runs from the server count up
                        ' to 1, so zero servers add two empty CWinsServer entries, one server adds
                        ' one, and two or more add none.
                        For col = col To 1
                            Dim wins As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter.CWinsServer
                            .WinsServerList.Add(wins.Copy)
                        Next
                    End With

                    ' Values come from the ServerSetting element in the XML but are stored under
                    ' SmbServerSetting. SmbFileSharing goes to FileSharingSetting and the other
                    ' three go to ServerCommon.
                    With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) Is Nothing Then
                            .ServerCommon.SmbServer = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value
                        End If

                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) Is Nothing Then
                            .ServerCommon.SmbProtocol = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value
                        End If

                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) Is Nothing Then
                            .FileSharingSetting.SmbFileSharing = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value
                        End If

                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr) Is Nothing Then
                            .ServerCommon.SmbMsgSigningSetting = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr).Value
                        End If
                    End With

                    ' When the message has no NtlmSetting text, the SmbSetting text, if present,
                    ' is copied into NtlmSetting. When NtlmSetting text exists, this step leaves
                    ' NtlmSetting alone.
                    If tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing Then
                        If Not tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) Is Nothing Then
                            DeviceNetworkSetting.WindowsNetwork.ScanFunction.NtlmSetting = tmp_xmlNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value
                        End If
                    End If

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                obj = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns False unless the message contains an AppResGetAuthCapability element in
        ''' MessageNamespace, then copies the first MaxEntry text. A missing MaxEntry throws inside
        ''' the Try. The empty Catch lets control fall to the end, so the function returns the
        ''' Boolean default, False.
        ''' </summary>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthCapability) As Boolean
            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                If xmlDocument.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr) Is Nothing Then Return False
                ' Unlike the m-prefixed check above, this path has no prefix, so under XPath it
                ' matches only a MaxEntry element that is in no namespace.
                AuthCapability.MaxEntry = xmlDocument.SelectSingleNode("//MaxEntry/text()").Value
                Return True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Requires an AppResGetEnableFunctionInfo element in MessageNamespace and copies
        ''' DeviceSerialNumber. It then replaces FunctionStatusList with one entry per
        ''' FunctionStatus node. There is no Try, so a missing DeviceSerialNumber or child text
        ''' throws to the caller.
        ''' </summary>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.CEnableFunctionInfo) As Boolean
            Dim xmlDocument As New XmlDocument
            xmlDocument.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            If xmlDocument.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr) Is Nothing Then Return False
            EnableFunctionInfo.DeviceSerialNumber = xmlDocument.SelectSingleNode("//DeviceSerialNumber/text()").Value
            EnableFunctionInfo.FunctionStatusList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

            Dim col As Integer = 0
            For Each xmlNode As XmlNode In xmlDocument.SelectNodes("//FunctionStatusList/FunctionStatus")
                Dim functionStatus As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus

                ' The // paths ignore xmlNode as context and list every FunctionCode and Status
                ' text in the document. Item(col) picks the one at the loop position. For example,
                ' with three FunctionStatus nodes, the second pass (col 1) takes the second
                ' FunctionCode and the second Status text.
                functionStatus.FunctionCode = xmlNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(col).Value
                functionStatus.Status = xmlNode.SelectNodes("//FunctionStatus/Status/text()").Item(col).Value
                EnableFunctionInfo.FunctionStatusList.Add(functionStatus.Copy)

                col += 1
            Next

            Return True
        End Function
        ''' <summary>
        ''' Returns False when no Security element exists; otherwise it copies four required fields
        ''' and a series of optional ones into Security. Missing required text makes .Value on
        ''' Nothing throw. The Catch only clears tmp_xmlNode, so the function returns the Boolean
        ''' default False, and fields set before the failure are kept.
        ''' </summary>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CSecurity) As Boolean
            Dim dXmlDocument As New XmlDocument
            dXmlDocument.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(dXmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim tmp_xmlNode As XmlNode
            Try

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security")
                If tmp_xmlNode Is Nothing Then
                    Return False
                End If

                ' These four fields are read without a presence check, so each one must have text
                ' in the message.
                Security.SecurityLevel = dXmlDocument.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = dXmlDocument.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = dXmlDocument.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = dXmlDocument.SelectSingleNode("//Security/PasswordAgreement/text()").Value

                '<m:HddEncipher>0</m:HddEncipher>
                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/HddEncipher/text()")
                ' Is Nothing = False is evaluated left to right as (tmp_xmlNode Is Nothing) =
                ' False. It is True when the text node exists.
                If tmp_xmlNode Is Nothing = False Then
                    Security.HddEncipher = dXmlDocument.SelectSingleNode("//Security/HddEncipher/text()").Value
                End If

                '<m:MinPasswordLength>8</m:MinPasswordLength>
                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/MinPasswordLength/text()")
                ' An absent MinPasswordLength is stored as "8" rather than left unchanged.
                If tmp_xmlNode Is Nothing Then
                    Security.MinPasswordLength = "8"
                Else
                    Security.MinPasswordLength = dXmlDocument.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.HddLogEncipherPassword = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.LogTakingOutPermission = tmp_xmlNode.Value
                End If

                ' When CopyGuardEnable is absent, IsCopyGuardEnable is set False and
                ' CopyGuardEnable itself is not touched. PasswordCopyEnable below follows the same
                ' rule with IsPasswordCopyEnable.
                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/CopyGuardEnable/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.CopyGuardEnable = dXmlDocument.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                Else
                    Security.IsCopyGuardEnable = False
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/PasswordCopyEnable/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.PasswordCopyEnable = dXmlDocument.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                Else
                    Security.IsPasswordCopyEnable = False
                End If

                ' From here on, each optional field is copied only when its text node exists, and
                ' otherwise keeps its earlier value in Security.
                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/FipsModeEnable/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.FipsModeEnable = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/SendOperatorLog/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.SendOperatorLog = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/SslCertificate/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.SslCertificate = dXmlDocument.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.InspectLog.Enable = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.InspectLog.OverWrite = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.HoldBoxJob.Enable = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.HoldBoxJob.PrintAndDelete = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.HoldBoxJob.PrintAndDelete = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/BoxCreatePermission/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.BoxCreatePermission = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/SecurePrintLimited/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.SecurePrintLimited = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/PkiMode/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.PkiMode = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/ImageLogSendMode/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.ImageLogSendMode = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.DeleteGenFormatInterval = tmp_xmlNode.Value
                End If

                tmp_xmlNode = dXmlDocument.SelectSingleNode("//Security/SimpleSecurityEnable/text()")
                If tmp_xmlNode Is Nothing = False Then
                    Security.SimpleSecurityEnable = tmp_xmlNode.Value
                End If

                ' True means all four required fields were read; optional fields may still hold
                ' their earlier values.
                Return True

            Catch ex As Exception
                tmp_xmlNode = Nothing
            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
