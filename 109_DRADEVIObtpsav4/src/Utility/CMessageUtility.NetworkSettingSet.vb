' Fills the sections of a CDeviceNetworkSetting from a device settings XML message, one section
' per method. Each method parses the whole message text into a new XmlDocument and finds the first
' element with its section name anywhere in the document. It then passes that element's markup to
' an XmlSerializer for the section's type and stores the result in the matching property of the
' object the caller passed. The methods keep no shared state and re-parse the message on every
' call, so they can run in any order; calling several on one message fills several properties of
' one target. RawPort and TcpipGeneral also rebuild lists node by node, and TcpipGeneral copies
' IPsec policy values by path.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Returns True after replacing DeviceNetworkSetting.Http with the deserialized element.
    ''' Malformed XML, a message with no Http element, or markup the serializer rejects raises an
    ''' exception to the caller rather than returning False. The False path leaves the property as
    ''' it was.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        ' With no resolver, external references in the message are not fetched while the text is
        ' parsed.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        ' The path has no prefix, so it matches only Http elements that are in no namespace. It
        ' returns the first one in document order, wherever it sits.
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Http")

        Dim xmlSerializer As New XmlSerializer(GetType(Network.CHttp))
        ' OuterXml includes the Http tag itself, so the serializer reads a standalone document
        ' whose root is that element.
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        ' On the True path the property is replaced outright, and any values the target held
        ' before are discarded.
        If obj IsNot Nothing Then
            DeviceNetworkSetting.Http = CType(obj, Network.CHttp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, but reads the first Ldap element and stores it in the Ldap
    ''' property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        ' If the message has more than one Ldap element, only the first in document order is used.
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Ldap")

        Dim xmlSerializer As New XmlSerializer(GetType(Network.CLdap))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        If obj IsNot Nothing Then
            DeviceNetworkSetting.Ldap = CType(obj, Network.CLdap)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first Lpr element into the Lpr property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Lpr")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CLpr))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        If obj IsNot Nothing Then
            DeviceNetworkSetting.Lpr = CType(obj, Network.CLpr)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first MailReceive element into the MailReceive
    ''' property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        ' XPath compares whole element names, so this does not pick up MailReceiveSmtp elements,
        ' which have their own method below.
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//MailReceive")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CMailReceive))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If obj IsNot Nothing Then
            DeviceNetworkSetting.MailReceive = CType(obj, Network.CMailReceive)
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first MailReceiveSmtp element into the
    ''' MailReceiveSmtp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//MailReceiveSmtp")

        Dim xmlSerializer As New XmlSerializer(GetType(Network.CMailReceiveSmtp))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        If obj IsNot Nothing Then
            DeviceNetworkSetting.MailReceiveSmtp = CType(obj, Network.CMailReceiveSmtp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first MailSend element into the MailSend property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//MailSend")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CMailSend))
        Dim Obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If Obj IsNot Nothing Then
            DeviceNetworkSetting.MailSend = CType(Obj, Network.CMailSend)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first NetWare element into the NetWare property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//NetWare")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CNetWare))
        Dim Obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        If Obj IsNot Nothing Then
            DeviceNetworkSetting.NetWare = CType(Obj, Network.CNetWare)
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first NetworkFax element into the NetworkFax
    ''' property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//NetworkFax")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CNetworkFax))
        Dim Obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        If Obj IsNot Nothing Then
            DeviceNetworkSetting.NetworkFax = CType(Obj, Network.CNetworkFax)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first Ntp element into the Ntp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Ntp")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CNtp))
        Dim Obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If Obj IsNot Nothing Then
            DeviceNetworkSetting.Ntp = CType(Obj, Network.CNtp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The element name, property name and type name differ here: the OpenApi element is
    ''' deserialized as COpenAPISetting and stored in OpenApiSetting.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//OpenApi")
        ' The serializer targets COpenAPISetting, so the OpenApi markup must be in the form that
        ' type accepts.
        Dim xmlSerializer As New XmlSerializer(GetType(COpenAPISetting))
        Dim Obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If Obj IsNot Nothing Then
            DeviceNetworkSetting.OpenApiSetting = CType(Obj, COpenAPISetting)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds RawPort.PortSettingList from each PortInfo element instead of deserializing RawPort
    ''' as a whole. DeviceNetworkSetting.RawPort must already exist, because only its list is
    ''' replaced.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//RawPort")

        ' This is the only single-section method that checks for a missing element and returns
        ' False, leaving the existing port list untouched.
        If contentNode Is Nothing Then Return False

        ' The path is absolute, so it collects PortInfo nodes under every RawPort element in the
        ' message, not only under contentNode.
        Dim seachNodes As XmlNodeList = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")

        Dim xmlSerializer As XmlSerializer
        Dim element As CPortSetting
        Dim obj As Object

        ' The old list is dropped before parsing begins. For example, with two PortInfo nodes the
        ' list ends with two entries; if the second fails, the list keeps only the first and the
        ' method returns False.
        DeviceNetworkSetting.RawPort.PortSettingList = Nothing
        DeviceNetworkSetting.RawPort.PortSettingList = New CPortSettingList()

        ' With zero PortInfo nodes, the loop does not run and the method returns True with an
        ' empty list.
        For Each node As XmlNode In seachNodes
            element = New CPortSetting()
            ' A serializer is built for each node. Each node's markup is read as a separate
            ' document whose root is PortInfo.
            xmlSerializer = New XmlSerializer(GetType(CPortSetting))
            obj = xmlSerializer.Deserialize(New StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                element = CType(obj, CPortSetting)
            Else
                ' Returning here keeps the entries added so far, so a False result does not
                ' restore the earlier list.
                Return False
            End If
            ' Entries are added in document order, so list positions follow the order of the
            ' PortInfo nodes.
            DeviceNetworkSetting.RawPort.PortSettingList.Add(element)
        Next

        ' True means every PortInfo node was read, including when there were none.
        Return True
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first Slp element into the Slp property as CSlp.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Slp")

        Dim xmlSerializer As New XmlSerializer(GetType(CSlp))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If obj IsNot Nothing Then
            DeviceNetworkSetting.Slp = CType(obj, CSlp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method; the Smime element is deserialized as CSmimeSetting and stored in
    ''' Smime.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Smime")
        Dim xmlSerializer As New XmlSerializer(GetType(CSmimeSetting))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))
        If obj IsNot Nothing Then
            DeviceNetworkSetting.Smime = CType(obj, CSmimeSetting)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first Snmp element into the Snmp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//Snmp")
        Dim xmlSerializer As New XmlSerializer(GetType(CSnmp))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If obj IsNot Nothing Then
            DeviceNetworkSetting.Snmp = CType(obj, CSnmp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Deserializes TcpipGeneral, then rebuilds its two DNS server lists from the XML by hand and
    ''' copies the IPsec policy fields by path. Every failure inside the Try block returns False.
    ''' However, a malformed message fails at LoadXml, which sits outside the Try and so still
    ''' throws.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        Dim Cnt As Integer = 0
        Dim Diffie As New CDiffieHellmanInfo()
        ' This parse runs before the Try block, so an exception from it reaches the caller.
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//TcpipGeneral")
        Dim xmlSerializer As XmlSerializer
        Dim obj As Object
        Dim element As CDnsServer

        ' Any exception from this point on, including a missing TcpipGeneral element or a missing
        ' IPsec node, is caught below and turned into False.
        Try
            xmlSerializer = New XmlSerializer(GetType(Network.CTcpipGeneral))
            obj = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

            If obj IsNot Nothing Then
                ' The property is replaced before the DNS and IPsec steps run, so a later failure
                ' returns False even though TcpipGeneral already holds the new object.
                DeviceNetworkSetting.TcpipGeneral = CType(obj, Network.CTcpipGeneral)

                ''''''''''''''''''''''''''''''''
                '' set DNS
                ''''''''''''''''''''''''''''''''
                With DeviceNetworkSetting.TcpipGeneral.Dns
                    ' Server nodes under every TcpipGeneral/Dns/ServerList in the message are
                    ' collected here, in document order.
                    Dim seachNodes As XmlNodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                    ' Both DNS lists are rebuilt from the XML, so whatever the serializer produced
                    ' for them is replaced.
                    .DNSServerList = Nothing
                    .DNSServerList = New CDNSServerList()

                    For Each node As XmlNode In seachNodes
                        element = New CDnsServer()
                        ' The paths are relative, so they read only the children of this Server.
                        element.Index = isNullStr(node.SelectSingleNode("Index/text()", namespaceManager))
                        element.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", namespaceManager))
                        ' When Priority is absent, the entry keeps the value a new CDnsServer
                        ' starts with.
                        If node.SelectSingleNode("Priority/text()", namespaceManager) IsNot Nothing Then
                            element.Priority = isNullStr(node.SelectSingleNode("Priority/text()", namespaceManager))
                        End If
                        ' Each Server node adds one entry, and Cnt counts them for the padding
                        ' loop below.
                        .DNSServerList.Add(element.Copy())
                        Cnt += 1
                    Next
                    ' The IPv4 count is saved here so the padding loop can start after the last
                    ' server that was read.
                    Dim dnsIpv4Count As Integer = Cnt

                    ' The IPv6 list is filled the same way but is not padded, so its length equals
                    ' the number of IPv6 Server nodes.
                    .DNSIpv6ServerList = Nothing
                    .DNSIpv6ServerList = New CDNSIpv6ServerList()

                    For Each node As XmlNode In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                        element = New CDnsServer()
                        element.Index = isNullStr(node.SelectSingleNode("Index/text()", namespaceManager))
                        element.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", namespaceManager))
                        If node.SelectSingleNode("Priority/text()", namespaceManager) IsNot Nothing Then
                            element.Priority = isNullStr(node.SelectSingleNode("Priority/text()", namespaceManager))
                        End If
                        .DNSIpv6ServerList.Add(element.Copy())
                    Next

                    ' The loop starts from the number of IPv4 servers read above, so it adds 8 minus
                    ' that count blank entries, and none when the count is already 8 or more. For
                    ' example, 3 Server nodes add 5 blank entries.
                    For Cnt = dnsIpv4Count To 7
                        'Dnsサーバーは固定８個とする。
                        element = New CDnsServer()
                        .DNSServerList.Add(element.Copy())
                    Next
                End With

                ' IPSec
                xmlDoc.LoadXml(xmlMessage)
                With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                    ' Each IPsec field takes the text of the first matching node. A missing node
                    ' causes an exception, which returns False after the DNS lists have already
                    ' been rebuilt.
                    .Cookie = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                    .DefaultAction = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                    .IpsecSettingPassedIcmp = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                    .IpsecSettingPassedIcmpV6 = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText

                    .VerificationStrength.ExpirationDate = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                    .VerificationStrength.KeyDirections = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                    .VerificationStrength.Chain = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                    .VerificationStrength.LapseConfirmation = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                End With

                ' True means the whole TcpipGeneral section, both DNS lists and all eight IPsec
                ' fields were set.
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block runs on every path, including the early returns inside the Try.
            xmlSerializer = Nothing
            obj = Nothing
            element = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works like the Http method, reading the first TcpSocket element into the TcpSocket property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        namespaceManager.AddNamespace("m", MessageNamespace)
        Dim contentNode As XmlNode = xmlDoc.SelectSingleNode("//TcpSocket")
        Dim xmlSerializer As New XmlSerializer(GetType(Network.CTcpSocket))
        Dim obj As Object = xmlSerializer.Deserialize(New StringReader(contentNode.OuterXml))

        If obj IsNot Nothing Then
            DeviceNetworkSetting.TcpSocket = CType(obj, Network.CTcpSocket)
            Return True
        End If
        Return False
    End Function

End Class
End Namespace
