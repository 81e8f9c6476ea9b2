' Fills sections of a CDeviceNetworkSetting from an XML message string, with one shared function
' per section. Most functions parse the whole message into a new XmlDocument, find the first
' element named for their section, deserialize it with XmlSerializer into the matching class, and
' assign the result to the corresponding property of the object passed in, returning True. The
' functions share no state, and each one reparses the message, so callers can invoke any subset in
' any order. RawPort builds its port list one element at a time. TcpipGeneral also rebuilds the
' DNS server lists and copies IPsec policy text after deserializing, and turns exceptions inside
' its Try into False. Option Strict Off lets the Object results be assigned to typed properties,
' with the conversion checked at run time.
Option Strict Off

Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Replaces DeviceNetworkSetting.Http with a CHttp read from the first Http element in the
    ''' message; only members of the passed object change, and the reference itself is never
    ''' reassigned. Malformed XML makes LoadXml throw an XmlException, and nothing here catches it,
    ''' so it reaches the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        ' With no resolver, the document fetches no external DTDs or entities while it parses the
        ' message string.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        ' "//Http" matches the first element named Http at any depth, and only when that element
        ' has no namespace, because the XPath name has no prefix. If there is none, xmlRoot is
        ' Nothing and reading OuterXml below throws NullReferenceException out of this function
        ' instead of returning False.
        xmlRoot = xmlDoc.SelectSingleNode("//Http")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CHttp))
        ' The serializer is given the element's OuterXml, so that element must be the root CHttp
        ' is mapped to. A mismatched root or bad content makes Deserialize throw
        ' InvalidOperationException rather than return Nothing.
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            ' Option Strict Off lets the Object result go into the typed property without a cast;
            ' a wrong type would fail only at run time.
            DeviceNetworkSetting.Http = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the same steps as the Http reader, deserializing the Ldap element as CLdap into the
    ''' Ldap property; a missing Ldap element ends in an uncaught NullReferenceException, not False.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//Ldap")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CLdap))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.Ldap = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the first Lpr element as CLpr and replaces the Lpr property; the previous value
    ''' survives only when an exception leaves before the assignment.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//Lpr")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CLpr))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.Lpr = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads MailReceive as CMailReceive. "//MailReceive" matches only that exact element name, so
    ''' a MailReceiveSmtp element is not picked up here; it has its own reader below.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//MailReceive")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CMailReceive))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.MailReceive = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads MailReceiveSmtp as CMailReceiveSmtp into its own property; this reader does not depend
    ''' on the MailReceive reader, and either can be called without the other.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//MailReceiveSmtp")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CMailReceiveSmtp))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.MailReceiveSmtp = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the MailSend element as CMailSend into the MailSend property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//MailSend")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CMailSend))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.MailSend = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the NetWare element as CNetWare into the NetWare property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//NetWare")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CNetWare))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.NetWare = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the NetworkFax element as CNetworkFax into the NetworkFax property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//NetworkFax")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CNetworkFax))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.NetworkFax = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the Ntp element as CNtp into the Ntp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//Ntp")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CNtp))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.Ntp = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Here the element name and the target differ: the OpenApi element is deserialized as
    ''' COpenAPISetting and stored in OpenApiSetting, so renaming either side means changing both
    ''' the XPath and the type below.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//OpenApi")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.COpenAPISetting))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.OpenApiSetting = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rebuilds RawPort.PortSettingList from the PortInfo elements instead of deserializing RawPort
    ''' as a whole. DeviceNetworkSetting.RawPort must already exist, because only its list is
    ''' replaced.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//RawPort")
        ' Unlike the single-section readers, this one returns False for a missing RawPort element
        ' before the existing port list is touched.
        If xmlRoot Is Nothing Then
            Return False
        End If
        ' The absolute path collects PortInfo elements under every RawPort/PortInfoList in the
        ' document, not only under xmlRoot. With no PortInfo at all, the list ends up empty and
        ' the function returns True.
        Dim NodeList_PortInfo As XmlNodeList = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")
        Dim Value As CPortSetting
        DeviceNetworkSetting.RawPort.PortSettingList = Nothing
        ' The old list is dropped here, so a False return from inside the loop leaves a partial
        ' list holding only the ports read so far. Example: with three PortInfo elements where the
        ' second yields Nothing, one entry remains.
        DeviceNetworkSetting.RawPort.PortSettingList = New CPortSettingList
        For Each port As XmlNode In NodeList_PortInfo
            Value = New CPortSetting
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(CPortSetting))
            ' Each PortInfo element's XML is deserialized on its own as a CPortSetting; a
            ' deserialization error throws out of the function and leaves the list partly filled.
            retObject = serializer.Deserialize(New System.IO.StringReader(port.OuterXml))
            If Not (retObject Is Nothing) Then
                Value = retObject
            Else
                Return False
            End If
            DeviceNetworkSetting.RawPort.PortSettingList.Add(Value)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reads the Slp element as CSlp into the Slp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//Slp")
        ' The XmlRootAttribute overrides the root name the serializer expects, so it accepts an
        ' element named Slp. Without it, the root name would come from CSlp's own attributes,
        ' which default to the type name.
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CSlp), New System.Xml.Serialization.XmlRootAttribute("Slp"))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.Slp = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Maps the Smime element to CSmimeSetting and stores it in the Smime property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//Smime")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CSmimeSetting))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.Smime = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the Snmp element as CSnmp into the Snmp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//Snmp")
        ' As with Slp, the root override makes the serializer accept a root element named Snmp for
        ' CSnmp.
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CSnmp), New System.Xml.Serialization.XmlRootAttribute("Snmp"))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.Snmp = retObject
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Replaces TcpipGeneral from the TcpipGeneral element, then rebuilds its DNS server lists from
    ''' the Server elements and overwrites eight IPsec policy fields from node text. TcpipGeneral is
    ''' assigned before those later steps, so a False from the Catch can come after the property and
    ''' its DNS lists have already changed.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        Dim Count As Integer = 0
        Dim DHinfo As New CDiffieHellmanInfo()
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        ' A missing TcpipGeneral element leaves xmlRoot Nothing; the OuterXml read inside the Try
        ' then throws, and the Catch returns False.
        xmlRoot = xmlDoc.SelectSingleNode("//TcpipGeneral")
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        Dim DNSServer As Parameter.CDnsServer
        Try
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CTcpipGeneral))
            retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))

            If Not (retObject Is Nothing) Then
                DeviceNetworkSetting.TcpipGeneral = retObject
                ' dns is the Dns member of the object just deserialized; the lists built below
                ' replace whatever the serializer put into DNSServerList and DNSIpv6ServerList.
                Dim dns = DeviceNetworkSetting.TcpipGeneral.Dns
                ' The absolute path gathers, in document order, the Server elements under every
                ' TcpipGeneral/Dns/ServerList in the message.
                Dim NodeList_servers = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
                dns.DNSServerList = Nothing
                dns.DNSServerList = New CDNSServerList()
                For Each server_elm As XmlNode In NodeList_servers
                    DNSServer = New CDnsServer
                    ' The paths are relative, so they read only the children of this Server.
                    DNSServer.Index = isNullStr(server_elm.SelectSingleNode("Index/text()", xmlNSMngr))
                    DNSServer.IpAddress = isNullStr(server_elm.SelectSingleNode("IpAddress/text()", xmlNSMngr))
                    ' Priority is optional. It is set only when this Server has Priority text;
                    ' otherwise the new CDnsServer keeps its default.
                    If Not server_elm.SelectSingleNode("Priority/text()", xmlNSMngr) Is Nothing Then
                        DNSServer.Priority = isNullStr(server_elm.SelectSingleNode("Priority/text()", xmlNSMngr))
                    End If
                    dns.DNSServerList.Add(DNSServer.Copy)
                    ' Count tallies only IPv4 servers; its final value sets where the padding loop
                    ' below starts.
                    Count = Count + 1
                Next
                ' dnsIpv4Count keeps the IPv4 total because Count is reused as the padding loop
                ' variable. After padding, DNSServerList holds the larger of n and 8 entries: n =
                ' 3 gives 3 read plus 5 empty (values 3 through 7), and n = 0 gives eight empty
                ' ones.
                Dim dnsIpv4Count As Integer = Count
                dns.DNSIpv6ServerList = Nothing
                dns.DNSIpv6ServerList = New CDNSIpv6ServerList()
                ' IPv6 servers are read the same way but are neither counted nor padded, so
                ' DNSIpv6ServerList holds exactly as many entries as Server elements were found.
                For Each server_elm As XmlNode In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                    DNSServer = New CDnsServer
                    DNSServer.Index = isNullStr(server_elm.SelectSingleNode("Index/text()", xmlNSMngr))
                    DNSServer.IpAddress = isNullStr(server_elm.SelectSingleNode("IpAddress/text()", xmlNSMngr))
                    If Not server_elm.SelectSingleNode("Priority/text()", xmlNSMngr) Is Nothing Then
                        DNSServer.Priority = isNullStr(server_elm.SelectSingleNode("Priority/text()", xmlNSMngr))
                    End If
                    dns.DNSIpv6ServerList.Add(DNSServer.Copy)
                Next
                ' Adds one empty CDnsServer to DNSServerList for each value from the number of IPv4
                ' servers through 7, and none when it is already above 7. Example: with 6 servers,
                ' entries for 6 and 7 are added, two in all.
                For Count = dnsIpv4Count To 7
                    DNSServer = New CDnsServer()
                    dns.DNSServerList.Add(DNSServer.Copy)
                Next
                xmlDoc.LoadXml(xmlMessage)
                ' IpsecPolicy must be non-Nothing after deserialization; otherwise the member
                ' accesses below throw and the function returns False.
                Dim IpsecPolicy = DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                ' These assignments overwrite whatever the serializer gave these fields with the
                ' InnerText of the matching nodes. Each node is required: SelectSingleNode returns
                ' Nothing for an absent one, and reading InnerText then throws, which the Catch
                ' turns into False with the earlier fields already set. If a target property is
                ' not String, Option Strict Off converts the text at run time, and a failed
                ' conversion is caught as well.
                IpsecPolicy.Cookie = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                IpsecPolicy.DefaultAction = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                IpsecPolicy.IpsecSettingPassedIcmp = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                IpsecPolicy.IpsecSettingPassedIcmpV6 = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                ' The four VerificationStrength fields are set on the VerificationStrength object,
                ' which must already exist on IpsecPolicy.
                IpsecPolicy.VerificationStrength.ExpirationDate = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                IpsecPolicy.VerificationStrength.KeyDirections = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                IpsecPolicy.VerificationStrength.Chain = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                IpsecPolicy.VerificationStrength.LapseConfirmation = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block runs on every exit from the Try, including the Returns in both the
            ' Try and the Catch.
            serializer = Nothing
            retObject = Nothing
            DNSServer = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the TcpSocket element as CTcpSocket into the TcpSocket property. Like the other
    ''' single-section readers it has no Try, so a missing element or a serializer error reaches the
    ''' caller as an exception.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNSMngr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNSMngr.AddNamespace("m", MessageNamespace)
        Dim xmlRoot As XmlNode = Nothing
        Dim retObject As Object
        Dim serializer As System.Xml.Serialization.XmlSerializer
        xmlRoot = xmlDoc.SelectSingleNode("//TcpSocket")
        serializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CTcpSocket))
        retObject = serializer.Deserialize(New System.IO.StringReader(xmlRoot.OuterXml))
        If Not (retObject Is Nothing) Then
            DeviceNetworkSetting.TcpSocket = retObject
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
