' Reads the sections of a device network configuration out of an XML message and copies each one
' into the matching property of a caller-supplied CDeviceNetworkSetting. Every public function
' handles one section and stands alone: it parses the whole message again, finds the section's
' element by name, and turns that element into the typed object with XmlSerializer. Most functions
' store the whole deserialized object. The RawPort reader instead rebuilds its port list one
' PortInfo element at a time. The TcpipGeneral reader also rebuilds its DNS server lists by hand,
' pads the IPv4 list, and copies IPsec policy fields one by one. The caller picks which sections
' to read and in what order; a section that is never read keeps whatever the passed object already
' held.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.JobProgram.DefaultSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.UserPageList
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV55

Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Information
Imports DRADEVIO.bt.psa.v4.DataObjectV51.UserPageList
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device

Imports System.IO

Namespace Utility
Partial Public Class CMessageUtility

#Region "CDeviceNetworkSetting"

    ''' <summary>
    ''' Returns True once the first Http element deserializes, and then replaces only
    ''' DeviceNetworkSetting.Http. Every other property of the passed object is left as it was. Each
    ''' call parses the full message string from scratch.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        ' This call is outside any error handler, so a malformed message throws XmlException to
        ' the caller instead of returning False.
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        ' The "m" prefix is registered, but the section lookup below passes no manager and uses no
        ' prefix, so the binding has no effect on which node is found.
        namespaceMngr.AddNamespace("m", MessageNamespace)

        ' An unprefixed "//Http" with no manager matches the first element named exactly Http at
        ' any depth, in document order, and only where that element has no namespace.
        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Http")

        ' The serializer's element mapping comes from the CHttp type, so the fragment's root name
        ' and children must match what that type expects.
        Dim xs As New XmlSerializer(GetType(Network.CHttp))

        ' OuterXml re-serializes the node with all its descendants, so the serializer reads Http
        ' as a standalone document root. When the message has no Http element, bnode is Nothing
        ' and this line throws NullReferenceException rather than returning False.
        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        ' False comes back only when deserialization yields Nothing; other failures surface as
        ' exceptions.
        If Not val Is Nothing Then
            DeviceNetworkSetting.Http = CType(val, Network.CHttp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Follows the same steps as the Http reader, keyed on the first Ldap element, and replaces
    ''' only the Ldap property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Ldap")

        Dim xs As New XmlSerializer(GetType(Network.CLdap))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.Ldap = CType(val, Network.CLdap)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first Lpr element, writing the Lpr property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Lpr")

        Dim xs As New XmlSerializer(GetType(Network.CLpr))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.Lpr = CType(val, Network.CLpr)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The XPath test "//MailReceive" compares the whole element name, so it never matches a
    ''' MailReceiveSmtp element; the two sections are read by separate functions.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        ' Picks the first MailReceive element in document order even when several exist.
        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//MailReceive")

        Dim xs As New XmlSerializer(GetType(Network.CMailReceive))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.MailReceive = CType(val, Network.CMailReceive)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first MailReceiveSmtp element, writing the MailReceiveSmtp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//MailReceiveSmtp")

        Dim xs As New XmlSerializer(GetType(Network.CMailReceiveSmtp))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.MailReceiveSmtp = CType(val, Network.CMailReceiveSmtp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first MailSend element, writing the MailSend property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//MailSend")

        Dim xs As New XmlSerializer(GetType(Network.CMailSend))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.MailSend = CType(val, Network.CMailSend)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first NetWare element, writing the NetWare property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//NetWare")

        Dim xs As New XmlSerializer(GetType(Network.CNetWare))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.NetWare = CType(val, Network.CNetWare)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first NetworkFax element, writing the NetworkFax property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//NetworkFax")

        Dim xs As New XmlSerializer(GetType(Network.CNetworkFax))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.NetworkFax = CType(val, Network.CNetworkFax)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first Ntp element, writing the Ntp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Ntp")

        Dim xs As New XmlSerializer(GetType(Network.CNtp))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.Ntp = CType(val, Network.CNtp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The element name OpenApi maps to the COpenAPISetting type and is stored in OpenApiSetting;
    ''' the property name differs from the element name.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//OpenApi")

        Dim xs As New XmlSerializer(GetType(Network.COpenAPISetting))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.OpenApiSetting = CType(val, Network.COpenAPISetting)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds RawPort.PortSettingList from the PortInfo elements instead of deserializing the
    ''' RawPort element as a whole. Other members of the RawPort object stay untouched. The RawPort
    ''' object itself must already exist on the passed setting.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//RawPort")

        ' Unlike the single-section readers, a message without a RawPort element returns False
        ' before any state changes.
        If bnode Is Nothing Then
            Return False
        End If

        ' The absolute path collects PortInfo elements under every RawPort element in the message,
        ' not only the first one found above.
        Dim portList As System.Xml.XmlNodeList _
        = objDocumentElement.SelectNodes("//RawPort/PortInfoList/PortInfo")

        DeviceNetworkSetting.RawPort.PortSettingList = Nothing
        ' The previous port list is discarded before parsing. If the message has RawPort but no
        ' PortInfo children, the result is an empty list and the function returns True.
        DeviceNetworkSetting.RawPort.PortSettingList = _
        New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CPortSettingList

        Dim val As Object
        Dim port As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CPortSetting
        ' Ports are appended in document order, so list positions follow the order of the PortInfo
        ' elements.
        For Each portitem As XmlNode In portList
            port = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CPortSetting
            ' A new serializer is built for each port, and each PortInfo fragment is deserialized
            ' as its own root.
            Dim xs As New XmlSerializer(GetType(Network.Parameter.CPortSetting))
            val = xs.Deserialize(New StringReader(portitem.OuterXml))
            If Not val Is Nothing Then
                port = CType(val, Network.Parameter.CPortSetting)
            Else
                ' A port that yields Nothing ends the call with False. Ports added before it stay
                ' in the new list, so the caller can see a partly filled list.
                Return False
            End If
            DeviceNetworkSetting.RawPort.PortSettingList.Add(port)
        Next portitem

        ' True means every PortInfo element found was added; zero elements also counts as success.
        Return True
    End Function

    ''' <summary>
    ''' Same steps keyed on the first Slp element, writing the Slp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Slp")

        Dim xs As New XmlSerializer(GetType(Network.CSlp))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.Slp = CType(val, Network.CSlp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The element name Smime maps to CSmimeSetting and is stored in the Smime property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Smime")

        Dim xs As New XmlSerializer(GetType(Network.CSmimeSetting))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.Smime = CType(val, Network.CSmimeSetting)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same steps keyed on the first Snmp element, writing the Snmp property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//Snmp")

        Dim xs As New XmlSerializer(GetType(Network.CSnmp))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.Snmp = CType(val, Network.CSnmp)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Deserializes the whole TcpipGeneral section first, then overwrites its DNS server lists and
    ''' IPsec policy fields with values read directly from the XML. Returns False for any exception
    ''' raised inside the Try block. Parsing the message happens before the Try block, so a
    ''' malformed message still throws.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        ' index counts the IPv4 DNS servers read below; the padding loop runs on from that count.
        Dim index As Integer = 0

        Dim hellmanInfo As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpaceを制限するように設定を行
        'カレントノードを取得するためのオブジェクト(インスタンス)を生成する
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        ' No null check follows this lookup. A missing TcpipGeneral element raises
        ' NullReferenceException inside the Try below and comes back as False.
        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//TcpipGeneral")

        Dim xs As XmlSerializer
        Dim val As Object
        Dim serveritem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDnsServer

        Try
            xs = New XmlSerializer(GetType(Network.CTcpipGeneral))
            ' The deserialized object replaces TcpipGeneral entirely, so the later steps write
            ' into this new instance and not into the caller's old one.
            val = xs.Deserialize(New StringReader(bnode.OuterXml))

            If Not val Is Nothing Then

                DeviceNetworkSetting.TcpipGeneral = CType(val, Network.CTcpipGeneral)

                With DeviceNetworkSetting.TcpipGeneral.Dns

                    ' The absolute path gathers Server elements under every
                    ' TcpipGeneral/Dns/ServerList in the message, in document order.
                    Dim serverList As System.Xml.XmlNodeList _
                    = objDocumentElement.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                    'DNS
                    .DNSServerList = Nothing
                    ' Whatever DNS list the serializer produced is thrown away and rebuilt from
                    ' the Server elements.
                    .DNSServerList = _
                    New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDNSServerList

                    For Each Item As XmlNode In serverList
                        serveritem = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDnsServer
                        ' The paths are relative, so they read only the children of this Server.
                        serveritem.Index = isNullStr(Item.SelectSingleNode("Index/text()", namespaceMngr))
                        serveritem.IpAddress = isNullStr(Item.SelectSingleNode("IpAddress/text()", namespaceMngr))

                        ' Priority is assigned only when the element has text. Otherwise the new
                        ' CDnsServer keeps its default Priority, while Index and IpAddress are
                        ' always passed to isNullStr, even when the node is Nothing.
                        If Not Item.SelectSingleNode("Priority/text()", namespaceMngr) Is Nothing Then
                            serveritem.Priority = isNullStr(Item.SelectSingleNode("Priority/text()", namespaceMngr))
                        End If

                        ' A copy made by Copy is stored, and serveritem is then reassigned to a
                        ' new instance on the next pass.
                        .DNSServerList.Add(serveritem.Copy)
                        index += 1
                    Next Item
                    ' Fixes the IPv4 count before index is reused as the counter of the padding
                    ' loop.
                    Dim dnsIpv4Count As Integer = index

                    'DNS (IPv6)
                    .DNSIpv6ServerList = Nothing
                    .DNSIpv6ServerList = _
                        New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList

                    ' IPv6 servers are read the same way but are not counted, and their list is
                    ' not padded.
                    For Each Item As XmlNode In objDocumentElement.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                        serveritem = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDnsServer
                        serveritem.Index = isNullStr(Item.SelectSingleNode("Index/text()", namespaceMngr))
                        serveritem.IpAddress = isNullStr(Item.SelectSingleNode("IpAddress/text()", namespaceMngr))

                        If Not Item.SelectSingleNode("Priority/text()", namespaceMngr) Is Nothing Then
                            serveritem.Priority = isNullStr(Item.SelectSingleNode("Priority/text()", namespaceMngr))
                        End If

                        .DNSIpv6ServerList.Add(serveritem.Copy)
                    Next Item

                    '（既存動作踏襲）リストの歯抜け分を設定する
                    For index = dnsIpv4Count To 7
                        ' Runs once for each index from the IPv4 count through 7. For example, 3
                        ' servers read gives indices 3 to 7, which adds five blank entries for
                        ' eight in all; 0 servers gives eight blanks. With 8 or more servers the
                        ' loop body never runs and the list keeps all of them.
                        serveritem = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CDnsServer
                        .DNSServerList.Add(serveritem.Copy)
                    Next

                End With

                ' Re-parses the same message string, so the IPsec queries below run against a
                ' freshly loaded copy of the document.
                objDocumentElement.LoadXml(xmlMessage)
                ' Each field takes the InnerText of the first node on its absolute path. Option
                ' Strict Off lets these strings be assigned to the property types by implicit
                ' conversion. If any of these nodes is missing, a NullReferenceException is caught
                ' below and the function returns False, but TcpipGeneral and its DNS lists have
                ' already been replaced.
                With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                    'IPSECポリシー
                    .Cookie = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                    .DefaultAction = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                    .IpsecSettingPassedIcmp = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                    .IpsecSettingPassedIcmpV6 = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                    .VerificationStrength.ExpirationDate = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                    .VerificationStrength.KeyDirections = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                    .VerificationStrength.Chain = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                    .VerificationStrength.LapseConfirmation = objDocumentElement.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                End With

                ' True requires deserialization, both DNS rebuilds and every IPsec field read to
                ' finish without an exception.
                Return True
            End If

            ' Reached only when deserialization returns Nothing; the setting is left untouched in
            ' that case.
            Return False
        Catch ex As Exception
            ' Any failure after LoadXml, such as a missing node or a serializer error, is reported
            ' only as False, and the exception detail is dropped.
            Return False
        Finally
            ' Finally runs after the return value is fixed, so clearing these locals never changes
            ' what the caller receives.
            xs = Nothing
            val = Nothing
            serveritem = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same steps keyed on the first TcpSocket element, writing the TcpSocket property. A missing
    ''' element throws NullReferenceException here, because this reader has no Try block.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, _
                                                               ByVal MessageNamespace As String, _
                                                               ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

        Dim objDocumentElement As New XmlDocument
        objDocumentElement.LoadXml(xmlMessage)

        '' NameSpace restrain settings
        Dim namespaceMngr As New XmlNamespaceManager(objDocumentElement.NameTable)
        namespaceMngr.AddNamespace("m", MessageNamespace)

        Dim bnode As XmlNode = objDocumentElement.SelectSingleNode("//TcpSocket")

        Dim xs As New XmlSerializer(GetType(Network.CTcpSocket))

        Dim val As Object = xs.Deserialize(New StringReader(bnode.OuterXml))
        If Not val Is Nothing Then
            DeviceNetworkSetting.TcpSocket = CType(val, Network.CTcpSocket)
            Return True
        End If
        Return False
    End Function


#End Region

End Class
End Namespace
