' Turns an XML message about a device's network settings into objects on a CDeviceNetworkSetting,
' one setting group per method. Each method parses the message with external resolution turned
' off. It finds the first element with the group's name anywhere in the document and deserializes
' that element's markup with XmlSerializer. It then stores the result in the matching property of
' the passed setting object and returns True when the serializer produced an object. RawPort and
' TcpipGeneral do more work: they rebuild their list properties from individual child elements,
' and TcpipGeneral also copies four IPsec policy values and turns any exception into False.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.User
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.User.Preference
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.General
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Universal_Send
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Systemconfiguration
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Other
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.System
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Statistics
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Systemconfiguration.Conditions
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Systemconfiguration.Information
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Systemconfiguration.Enterprise
Imports System.Runtime.InteropServices

Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.System.SnmpV3.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Systemconfiguration.Mail_Server.Parameter

Namespace Utility
Partial Public Class CMessageUtility

    'Network
    ''' <summary>
    '''     MessageのDeserialize:HTTP設定
    ''' </summary>
    ''' <param name="xmlMessage">受信メッセージ</param>
    ''' <param name="MessageNamespace">受信Namespace</param>
    ''' <param name="DeviceNetworkSetting">メッセージをパースした結果を載せる機器のネットワーク設定</param>
    ''' <returns>パース成否</returns>
    ''' <remarks></remarks>
    Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        'Add return true/false.
        Dim doc As New XmlDocument
        ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
        ' refers to, so parsing uses only the string that was passed in.
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        ' The prefix is registered on the manager, but only queries that are handed _nameSpace can
        ' use it, and the //Http query below is not handed it.
        _nameSpace.AddNamespace("m", MessageNamespace)
        ' Add Http
        Dim node As XmlNode = doc.SelectSingleNode("//Http")
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CHttp))
        ' Deserializing OuterXml makes Http the root element the serializer sees. If the message
        ' has no Http element, node is Nothing and this line throws instead of returning False.
        Dim httpResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If httpResult IsNot Nothing Then
            ' The deserialized object replaces the whole Http property; no fields from the earlier
            ' value are merged in.
            DeviceNetworkSetting.Http = CType(httpResult, Network.CHttp)
            Return True
        Else
            ' Malformed XML makes LoadXml throw, and a failed deserialization makes Deserialize
            ' throw, so False comes back only when the serializer itself returns Nothing.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Follows the same steps as the HTTP method, but fills the Ldap property from the first Ldap
    ''' element in the message.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        ' The //Ldap test matches at any depth, and SelectSingleNode returns the first match in
        ' document order, so any later Ldap elements are ignored.
        Dim node As XmlNode = doc.SelectSingleNode("//Ldap")
        Dim serializer As New XmlSerializer(GetType(Network.CLdap))
        Dim ldapResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If ldapResult IsNot Nothing Then
            DeviceNetworkSetting.Ldap = CType(ldapResult, Network.CLdap)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the Lpr property from the first Lpr element, the same way as the HTTP method; a
    ''' missing element throws at the Deserialize call.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//Lpr")
        Dim serializer As New XmlSerializer(GetType(Network.CLpr))
        Dim lprResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If lprResult IsNot Nothing Then
            DeviceNetworkSetting.Lpr = CType(lprResult, Network.CLpr)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the MailReceive property from the first MailReceive element anywhere in the message.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        ' The name test is exact, so a MailReceiveSmtp element does not match here; that element
        ' has its own method below.
        Dim node As XmlNode = doc.SelectSingleNode("//MailReceive")
        Dim serializer As New XmlSerializer(GetType(Network.CMailReceive))
        Dim mailReceiveResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If mailReceiveResult IsNot Nothing Then
            DeviceNetworkSetting.MailReceive = CType(mailReceiveResult, Network.CMailReceive)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the MailReceiveSmtp property from the first MailReceiveSmtp element, using the shared
    ''' parse, select and deserialize steps.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//MailReceiveSmtp")
        Dim serializer As New XmlSerializer(GetType(Network.CMailReceiveSmtp))
        Dim mailReceiveSmtpResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If mailReceiveSmtpResult IsNot Nothing Then
            DeviceNetworkSetting.MailReceiveSmtp = CType(mailReceiveSmtpResult, Network.CMailReceiveSmtp)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the MailSend property from the first MailSend element; it returns True whenever the
    ''' serializer yields an object.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//MailSend")
        Dim serializer As New XmlSerializer(GetType(Network.CMailSend))
        Dim mailSendResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If mailSendResult IsNot Nothing Then
            DeviceNetworkSetting.MailSend = CType(mailSendResult, Network.CMailSend)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the NetWare property from the first NetWare element in the message.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//NetWare")
        Dim serializer As New XmlSerializer(GetType(Network.CNetWare))
        Dim netWareResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If netWareResult IsNot Nothing Then
            DeviceNetworkSetting.NetWare = CType(netWareResult, Network.CNetWare)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the NetworkFax property from the first NetworkFax element in the message.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//NetworkFax")
        Dim serializer As New XmlSerializer(GetType(Network.CNetworkFax))
        Dim networkFaxResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If networkFaxResult IsNot Nothing Then
            DeviceNetworkSetting.NetworkFax = CType(networkFaxResult, Network.CNetworkFax)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the Ntp property from the first Ntp element; a message without one makes node Nothing,
    ''' and the Deserialize line throws.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//Ntp")
        Dim serializer As New XmlSerializer(GetType(Network.CNtp))
        Dim ntpResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If ntpResult IsNot Nothing Then
            DeviceNetworkSetting.Ntp = CType(ntpResult, Network.CNtp)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The element is looked up as OpenApi, but the result goes to the OpenApiSetting property as a
    ''' COpenAPISetting; the XPath name and the property name differ.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//OpenApi")
        Dim serializer As New XmlSerializer(GetType(Network.COpenAPISetting))
        Dim openApiResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If openApiResult IsNot Nothing Then
            DeviceNetworkSetting.OpenApiSetting = CType(openApiResult, Network.COpenAPISetting)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Unlike the single-object methods, this one checks that a RawPort element exists and then
    ''' rebuilds RawPort.PortSettingList from its PortInfo children, one CPortSetting per child.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//RawPort")

        ' This is the only method here that returns False instead of throwing when its element is
        ' missing.
        If (node Is Nothing) Then
            Return False
        End If

        ' The path starts from the document root, so it collects PortInfo elements under every
        ' RawPort element, not only under the node found above.
        Dim portList As XmlNodeList = doc.SelectNodes("//RawPort/PortInfoList/PortInfo")
        ' RawPort must already be non-Nothing on the passed setting. The old list is discarded, so
        ' ports from an earlier call never carry over.
        DeviceNetworkSetting.RawPort.PortSettingList = Nothing
        DeviceNetworkSetting.RawPort.PortSettingList = New Network.Parameter.CPortSettingList()
        Dim oCPortSetting As Network.Parameter.CPortSetting
        ' With no PortInfo elements, the loop does not run and the method returns True with an
        ' empty list.
        For Each portNode As XmlNode In portList
            oCPortSetting = New Network.Parameter.CPortSetting()
            Dim serializer As New XmlSerializer(GetType(Network.Parameter.CPortSetting))
            Dim portResult As Object = serializer.Deserialize(New StringReader(portNode.OuterXml))
            If portResult IsNot Nothing Then
                oCPortSetting = CType(portResult, Network.Parameter.CPortSetting)
            Else
                ' An early False leaves the ports added so far in the new list, so the list can be
                ' partly filled.
                Return False
            End If
            DeviceNetworkSetting.RawPort.PortSettingList.Add(oCPortSetting)
        Next portNode
        Return True

    End Function

    ''' <summary>
    ''' Fills the Slp property from the first Slp element in the message.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//Slp")
        Dim serializer As New XmlSerializer(GetType(Network.CSlp))
        Dim slpResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If slpResult IsNot Nothing Then
            DeviceNetworkSetting.Slp = CType(slpResult, Network.CSlp)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up the element named Smime and stores it as a CSmimeSetting in the Smime property.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//Smime")
        Dim serializer As New XmlSerializer(GetType(Network.CSmimeSetting))
        Dim smimeResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If smimeResult IsNot Nothing Then
            DeviceNetworkSetting.Smime = CType(smimeResult, Network.CSmimeSetting)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the Snmp property from the first Snmp element; the result replaces the earlier Snmp
    ''' value.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//Snmp")
        Dim serializer As New XmlSerializer(GetType(Network.CSnmp))
        Dim snmpResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If snmpResult IsNot Nothing Then
            DeviceNetworkSetting.Snmp = CType(snmpResult, Network.CSnmp)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deserializes the whole TcpipGeneral element. It then rebuilds both DNS server lists from
    ''' their Server elements, pads the IPv4 list, and copies four IPsec policy values as text.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        Dim index As Integer = 0
        Dim dnsServer As Network.Parameter.CDnsServer
        Dim diff As New Network.Parameter.CDiffieHellmanInfo()
        Dim serializer As XmlSerializer
        Dim ipGenaralResult As Object
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//TcpipGeneral")
        ' Every exception from here on, including a missing TcpipGeneral element or a missing
        ' IPsec element, ends as a False return instead of reaching the caller.
        Try
            serializer = New XmlSerializer(GetType(Network.CTcpipGeneral))
            ipGenaralResult = serializer.Deserialize(New StringReader(node.OuterXml))
            If ipGenaralResult IsNot Nothing Then
                ' The property is assigned before the DNS and IPsec steps run. If one of those
                ' steps throws, the caller still sees this new TcpipGeneral with partly rebuilt
                ' contents, even though the method returns False.
                DeviceNetworkSetting.TcpipGeneral = CType(ipGenaralResult, Network.CTcpipGeneral)
                'DNS
                With DeviceNetworkSetting.TcpipGeneral.Dns
                    ' The list is built from the document root, so Server elements under any
                    ' TcpipGeneral/Dns/ServerList are read, in document order.
                    Dim dnsServerList As XmlNodeList = doc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
                    ' The deserialized DNS server list is thrown away and rebuilt from the Server
                    ' elements read below.
                    .DNSServerList = Nothing
                    .DNSServerList = New Network.Parameter.CDNSServerList()
                    For Each dnsServerNode As XmlNode In dnsServerList
                        dnsServer = New Network.Parameter.CDnsServer
                        ' The paths are relative, so they read only the children of this Server.
                        dnsServer.Index = isNullStr(dnsServerNode.SelectSingleNode("Index/text()", _nameSpace))
                        dnsServer.IpAddress = isNullStr(dnsServerNode.SelectSingleNode("IpAddress/text()", _nameSpace))
                        ' Priority is assigned only when this Server has a Priority text node;
                        ' otherwise the value from the new CDnsServer stays.
                        If dnsServerNode.SelectSingleNode("Priority/text()", _nameSpace) IsNot Nothing Then
                            dnsServer.Priority = isNullStr(dnsServerNode.SelectSingleNode("Priority/text()", _nameSpace))
                        End If
                        .DNSServerList.Add(dnsServer.Copy())
                        ' index counts the IPv4 Server elements read so far; the padding loop
                        ' below starts from that count.
                        index += 1
                    Next dnsServerNode
                    ' The count is kept before index is reused as the padding loop variable.
                    Dim dnsIpv4Count As Integer = index

                    .DNSIpv6ServerList = Nothing
                    .DNSIpv6ServerList = New Network.Parameter.CDNSIpv6ServerList()
                    'Add DnsIpv6Server
                    For Each dnsIpv6ServerNode As XmlNode In doc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                        dnsServer = New Network.Parameter.CDnsServer
                        dnsServer.Index = isNullStr(dnsIpv6ServerNode.SelectSingleNode("Index/text()", _nameSpace))
                        dnsServer.IpAddress = isNullStr(dnsIpv6ServerNode.SelectSingleNode("IpAddress/text()", _nameSpace))
                        If dnsIpv6ServerNode.SelectSingleNode("Priority/text()", _nameSpace) IsNot Nothing Then
                            dnsServer.Priority = isNullStr(dnsIpv6ServerNode.SelectSingleNode("Priority/text()", _nameSpace))
                        End If
                        .DNSIpv6ServerList.Add(dnsServer.Copy())
                    Next dnsIpv6ServerNode

                    ' Pads DNSServerList with empty entries from the number of IPv4 servers through 7.
                    ' With 5 servers, entries are added for 5, 6 and 7; at 8 or more, none are added.
                    For index = dnsIpv4Count To 7
                        ' Padding entries come from a fresh CDnsServer with no values taken from
                        ' the message.
                        dnsServer = New Network.Parameter.CDnsServer
                        .DNSServerList.Add(dnsServer.Copy())
                    Next
                End With

                'Ipsec Cookie...
                doc.LoadXml(xmlMessage)
                ' The document was reloaded from the same string just above, so these queries
                ' search a freshly parsed copy of the message.
                With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                    ' Each of the four IPsec elements must exist, because reading InnerText from
                    ' Nothing throws and the Catch turns that into False. InnerText joins all text
                    ' inside the element.
                    .Cookie = doc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                    .DefaultAction = doc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                    .IpsecSettingPassedIcmp = doc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                    .IpsecSettingPassedIcmpV6 = doc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                End With

                ' True means TcpipGeneral, both DNS lists and the four IPsec policy values were
                ' all set from this message.
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' The exception is not logged or rethrown; only the False result tells the caller that
            ' something failed.
            Return False
        Finally
            ' Finally runs on every exit, including the Return statements inside the Try, and
            ' clears these locals.
            serializer = Nothing
            ipGenaralResult = Nothing
            dnsServer = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the TcpSocket property from the first TcpSocket element, using the same steps and
    ''' failure behaviour as the other single-object methods.
    ''' </summary>
    Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim _nameSpace As New XmlNamespaceManager(doc.NameTable)
        _nameSpace.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//TcpSocket")
        Dim serializer As New XmlSerializer(GetType(Network.CTcpSocket))
        Dim tcpipResult As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If tcpipResult IsNot Nothing Then
            DeviceNetworkSetting.TcpSocket = CType(tcpipResult, Network.CTcpSocket)
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
