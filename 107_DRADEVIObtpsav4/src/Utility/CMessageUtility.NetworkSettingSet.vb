' Turns XML messages about device settings into typed objects. Each SetDeviceNetworkSetting
' function parses the message, finds one section by element name, and stores it on the matching
' property of the caller's CDeviceNetworkSetting, which must already exist. Every call loads its
' own XmlDocument, so the functions share no state and can run in any order; a later call for the
' same section replaces what an earlier one stored. Most sections are read whole with
' XmlSerializer. RawPort builds its port list node by node, and TcpipGeneral and WindowsNetwork
' rebuild their DNS or WINS server lists from the raw Server nodes and pad them to a minimum
' length. SetAuthCapability copies one value out of an authentication capability response.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net
Imports System.Security.Cryptography
Imports System.IO

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( Ldap )
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' The result starts as True, but both branches below assign it again; a VB function
            ' that assigns to its own name returns that value when it reaches Exit Function.
            SetDeviceNetworkSetting_Ldap = True

            Dim xDoc As XmlDocument = New XmlDocument()
            ' With no resolver, loading does not fetch any external DTD or entity the message
            ' refers to.
            xDoc.XmlResolver = Nothing
            ' LoadXml throws XmlException for a string that is not well-formed XML; nothing in
            ' this function catches it, so the exception reaches the caller.
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            ' Binds the prefix m to the caller's namespace; only a query written with m: and given
            ' nsmgr uses this binding, and the query below is neither.
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Finds the first Ldap element at any depth, in document order; an unprefixed name
            ' matches only an element in no namespace. If there is none, xn is Nothing, and
            ' reading OuterXml throws NullReferenceException to the caller instead of returning
            ' False.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//Ldap")

            Dim obj As Object
            ' The serializer reads the node's outer XML as a document of its own. Its root element
            ' must match the root name that CLdap's serialization mapping expects; otherwise
            ' Deserialize throws InvalidOperationException.
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CLdap))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                ' Only the Ldap property is replaced and every other setting on the caller's
                ' object stays as it was, so several of these functions can fill one object in
                ' turn.
                DeviceNetworkSetting.Ldap = obj
                SetDeviceNetworkSetting_Ldap = True
            Else
                SetDeviceNetworkSetting_Ldap = False
            End If


            Exit Function

        End Function

        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( Lpr )
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Same flow as the Ldap reader: a message without an Lpr element throws at OuterXml
            ' instead of returning False.
            SetDeviceNetworkSetting_Lpr = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode = xDoc.SelectSingleNode("//Lpr")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CLpr))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                ' Lpr is replaced as a whole, so any field missing from the XML takes the value a
                ' newly built CLpr has, not the value the object held before.
                DeviceNetworkSetting.Lpr = obj
                SetDeviceNetworkSetting_Lpr = True
            Else
                SetDeviceNetworkSetting_Lpr = False
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( MailReceive)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_MailReceive = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The name test is exact, so this query matches only MailReceive and never
            ' MailReceiveSmtp; that section has its own function, which must also be called to
            ' fill it.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//MailReceive")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CMailReceive))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.MailReceive = obj
                SetDeviceNetworkSetting_MailReceive = True
            Else
                SetDeviceNetworkSetting_MailReceive = False
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( MailReceiveSmtp)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_MailReceiveSmtp = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' A message that holds both mail-receive sections needs this call and the MailReceive
            ' call to fill both properties, because each reads only its own element.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//MailReceiveSmtp")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CMailReceiveSmtp))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.MailReceiveSmtp = obj
                SetDeviceNetworkSetting_MailReceiveSmtp = True
            Else
                SetDeviceNetworkSetting_MailReceiveSmtp = False
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( MailSend)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_MailSend = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            Dim xn As XmlNode = xDoc.SelectSingleNode("//MailSend")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CMailSend))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                ' obj is declared As Object, so this assignment is converted at run time to the
                ' property's type; a mismatched type would raise InvalidCastException here.
                DeviceNetworkSetting.MailSend = obj
                SetDeviceNetworkSetting_MailSend = True
            Else
                SetDeviceNetworkSetting_MailSend = False
            End If
            Exit Function
        End Function


        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( NetWare)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_NetWare = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' Reads only the first NetWare element; any later NetWare element in the same message
            ' is ignored.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//NetWare")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CNetWare))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.NetWare = obj
                SetDeviceNetworkSetting_NetWare = True
            Else
                SetDeviceNetworkSetting_NetWare = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( NetworkFax)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_NetworkFax = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' As in the other single-section readers, the section must be present, or the call
            ' throws instead of returning False.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//NetworkFax")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CNetworkFax))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.NetworkFax = obj
                SetDeviceNetworkSetting_NetworkFax = True
            Else
                SetDeviceNetworkSetting_NetworkFax = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( Ntp)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_Ntp = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' The first Ntp element at any depth is taken, so a nested element with the same name
            ' in an earlier part of the message would be picked first.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//Ntp")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CNtp))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.Ntp = obj
                SetDeviceNetworkSetting_Ntp = True
            Else
                SetDeviceNetworkSetting_Ntp = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( OpenApi)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_OpenApi = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' The element is named OpenApi, but it is read as COpenAPISetting and stored in
            ' OpenApiSetting, so that type's root mapping must accept the element name OpenApi.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//OpenApi")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.COpenAPISetting))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.OpenApiSetting = obj
                SetDeviceNetworkSetting_OpenApi = True
            Else
                SetDeviceNetworkSetting_OpenApi = False
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( RawPort)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' This starting True is not what the caller sees; each exit below uses an explicit
            ' Return.
            SetDeviceNetworkSetting_RawPort = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim rawPortNode As XmlNode = xDoc.SelectSingleNode("//RawPort")
            ' Unlike most readers here, a missing RawPort section returns False before anything on
            ' the caller's object changes.
            If rawPortNode Is Nothing Then
                Return False
            End If

            ' Collects PortInfo entries under any RawPort/PortInfoList in the document, in
            ' document order; finding no entries is allowed.
            Dim xnl As XmlNodeList = xDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")
            Dim PortSetting As DataObjectV322.Device.AdminSetting.Network.Parameter.CPortSetting
            ' The old port list is dropped and an empty one put in its place before parsing, so
            ' the result holds only ports from this message. With no PortInfo nodes the list stays
            ' empty and the function still returns True. DeviceNetworkSetting.RawPort itself must
            ' already be non-null.
            DeviceNetworkSetting.RawPort.PortSettingList = Nothing
            DeviceNetworkSetting.RawPort.PortSettingList = New DataObjectV322.Device.AdminSetting.Network.Parameter.CPortSettingList()

            For Each PortInfoNode As XmlNode In xnl
                PortSetting = New DataObjectV322.Device.AdminSetting.Network.Parameter.CPortSetting()

                ' Each PortInfo element is read as a CPortSetting, so that type's root mapping
                ' must accept the element name PortInfo; otherwise Deserialize throws, and nothing
                ' here catches it.
                Dim xs As XmlSerializer = New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.Parameter.CPortSetting))
                Dim obj As Object = xs.Deserialize(New System.IO.StringReader(PortInfoNode.OuterXml))
                If (Not obj Is Nothing) Then
                    PortSetting = CType(obj, DataObjectV322.Device.AdminSetting.Network.Parameter.CPortSetting)
                Else
                    ' Returning False in the middle of the loop leaves the list holding the ports
                    ' already added; they are not removed.
                    Return False
                End If
                ' Ports keep message order; for example, three PortInfo nodes become list entries
                ' 0, 1 and 2.
                DeviceNetworkSetting.RawPort.PortSettingList.Add(PortSetting)
            Next

            Return True
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( Slp)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_Slp = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' As with the other whole-section readers, a message without Slp throws at OuterXml.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//Slp")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CSlp))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.Slp = obj
                SetDeviceNetworkSetting_Slp = True
            Else
                SetDeviceNetworkSetting_Slp = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( Smime)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_Smime = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' The Smime element is read as CSmimeSetting, so that type's root mapping must accept
            ' the element name Smime.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//Smime")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CSmimeSetting))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.Smime = obj
                SetDeviceNetworkSetting_Smime = True
            Else
                SetDeviceNetworkSetting_Smime = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( Snmp)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_Snmp = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' Only this section's property changes; a caller that wants a full object calls the
            ' section readers one by one.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//Snmp")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CSnmp))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.Snmp = obj
                SetDeviceNetworkSetting_Snmp = True
            Else
                SetDeviceNetworkSetting_Snmp = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( TcpipGeneral)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim dnsServer As DataObjectV322.Device.AdminSetting.Network.Parameter.CDnsServer
            Dim obj As Object
            Dim xs As XmlSerializer

            Dim xDoc As XmlDocument = New XmlDocument()
            ' i counts the Server nodes read, and the padding loop then continues from that count.
            Dim i As Integer = 0
            xDoc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed XML throws to the caller. Any later
            ' failure, including a missing TcpipGeneral element whose Nothing node fails at
            ' OuterXml, is caught and returned as False.
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode = xDoc.SelectSingleNode("//TcpipGeneral")

            Try
                xs = New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CTcpipGeneral))
                Dim sr As New System.IO.StringReader(xn.OuterXml)
                obj = xs.Deserialize(sr)

                If Not obj Is Nothing Then
                    ' The new TcpipGeneral is stored before the DNS list is rebuilt. If the
                    ' rebuild throws, for example because Dns is Nothing, the caller keeps this
                    ' object with a partial list while the function returns False.
                    DeviceNetworkSetting.TcpipGeneral = obj
                    With DeviceNetworkSetting.TcpipGeneral.Dns
                        ' The Server nodes are taken from the whole document rather than from xn,
                        ' in document order.
                        Dim xnl As System.Xml.XmlNodeList = xDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                        .DNSServerList = Nothing
                        ' Any list the Dns object already held is replaced, so the DNS servers
                        ' come only from the node-by-node reading below.
                        .DNSServerList = New DataObjectV322.Device.AdminSetting.Network.Parameter.CDNSServerList()
                        For Each xnSv As System.Xml.XmlNode In xnl
                            dnsServer = New DataObjectV322.Device.AdminSetting.Network.Parameter.CDnsServer()
                            ' The paths are relative, so they read only the children of this Server.
                            dnsServer.Index = isNullStr(xnSv.SelectSingleNode("Index/text()", nsmgr))
                            dnsServer.IpAddress = isNullStr(xnSv.SelectSingleNode("IpAddress/text()", nsmgr))
                            ' Priority is optional. It is set only when this Server has Priority text;
                            ' otherwise the server keeps what its constructor set.
                            If xnSv.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                                dnsServer.Priority = isNullStr(xnSv.SelectSingleNode("Priority/text()", nsmgr))
                            End If
                            .DNSServerList.Add(dnsServer.Copy)
                            i += 1
                        Next
                        ' Adds default servers until there are at least three entries. With one
                        ' Server read, i is 1, the loop runs for 1 and 2, and two blanks follow,
                        ' for three in all. With no Server, three blanks are added; with four, the
                        ' loop does not run and the list keeps four.
                        For i = i To 2
                            dnsServer = New DataObjectV322.Device.AdminSetting.Network.Parameter.CDnsServer()
                            .DNSServerList.Add(dnsServer.Copy)
                        Next
                    End With


                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Any exception from deserializing or reading the servers ends here as False, and
                ' the exception itself is not passed on.
                Return False
            Finally
                ' Finally runs on every exit, including the Return statements inside the Try, and
                ' clears the locals.
                xs = Nothing
                obj = Nothing
                dnsServer = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( TcpSocket)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            SetDeviceNetworkSetting_TcpSocket = True

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' As in the other plain readers, a message without TcpSocket throws at OuterXml.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//TcpSocket")

            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CTcpSocket))
            Dim sr As New System.IO.StringReader(xn.OuterXml)
            obj = xs.Deserialize(sr)

            If Not obj Is Nothing Then
                DeviceNetworkSetting.TcpSocket = obj
                SetDeviceNetworkSetting_TcpSocket = True
            Else
                SetDeviceNetworkSetting_TcpSocket = False
            End If
            Exit Function
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object ( WebService)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' No starting result is assigned; each exit below returns explicitly.
            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Each of the three sections is optional. When one is absent, the matching part of
            ' DeviceNetworkSetting.WebService keeps its current value.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//WebService")
            If Not xn Is Nothing Then
                Dim obj As Object
                Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.Parameter.CWebService))
                Dim sr As New System.IO.StringReader(xn.OuterXml)
                obj = xs.Deserialize(sr)

                If Not obj Is Nothing Then
                    ' This writes into the existing WebService container, so
                    ' DeviceNetworkSetting.WebService must already be non-null. There is no Try in
                    ' this function, so that error and any deserialization error reach the caller.
                    DeviceNetworkSetting.WebService.WebService = obj
                Else
                    ' An early False keeps the sections already stored and skips the later ones.
                    ' For example, if the ScanService step returns False, WebService may already
                    ' be updated and PrintService is never read.
                    Return False
                End If
            End If

            xn = xDoc.SelectSingleNode("//ScanService")
            If Not xn Is Nothing Then
                Dim obj As Object
                Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.Parameter.CScanService))
                Dim sr As New System.IO.StringReader(xn.OuterXml)
                obj = xs.Deserialize(sr)

                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WebService.ScanService = obj
                Else
                    Return False
                End If
            End If

            xn = xDoc.SelectSingleNode("//PrintService")
            If Not xn Is Nothing Then
                Dim obj As Object
                Dim xs As New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.Parameter.CPrintService))
                Dim sr As New System.IO.StringReader(xn.OuterXml)
                obj = xs.Deserialize(sr)

                If Not obj Is Nothing Then
                    DeviceNetworkSetting.WebService.PrintService = obj
                Else
                    Return False
                End If
            End If

            ' Also returns True when none of the three elements is present, in which case nothing
            ' on the caller's object changes.
            Return True
        End Function
        ''' <summary>
        ''' Set Device Network Seting XML to Device Network Setting Object (WindowsNetwork)
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim WinsServer As DataObjectV322.Device.AdminSetting.Network.Parameter.CWinsServer
            Dim obj As Object
            Dim xs As XmlSerializer

            Dim xDoc As XmlDocument = New XmlDocument()
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            ' If the message has no WindowsNetwork element, xn is Nothing, and OuterXml inside the
            ' Try throws; the exception is caught and the function returns False.
            Dim xn As XmlNode = xDoc.SelectSingleNode("//WindowsNetwork")
            Dim i As Integer = 0
            Try
                xs = New XmlSerializer(GetType(DataObjectV322.Device.AdminSetting.Network.CWindowsNetwork))
                Dim sr As New System.IO.StringReader(xn.OuterXml)
                obj = xs.Deserialize(sr)

                If Not obj Is Nothing Then
                    ' The new WindowsNetwork is stored before the WINS values and list are
                    ' rebuilt, so a failure after this point returns False while the caller keeps
                    ' a partly rebuilt object.
                    DeviceNetworkSetting.WindowsNetwork = obj
                    With DeviceNetworkSetting.WindowsNetwork.Wins
                        ' Although these queries are run on xn, a path that starts with //
                        ' searches the whole document, so each one reads the first matching Wins
                        ' value anywhere in the message. These three values overwrite what the
                        ' serializer set. Each is left alone when its text is missing, and that
                        ' includes an empty element, which has no text node.
                        If xn.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
                            .AutoObtainSetting = xn.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                        End If
                        If xn.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
                            .Enable = xn.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                        End If
                        If xn.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
                            .NodeType = xn.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                        End If

                        ' As with DNS, the Server nodes come from the whole document, in document
                        ' order, and the WINS list is rebuilt from them alone.
                        Dim xnl As System.Xml.XmlNodeList = xDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                        .WinsServerList = Nothing
                        .WinsServerList = New DataObjectV322.Device.AdminSetting.Network.Parameter.CWinsServerList()
                        For Each xnSv As System.Xml.XmlNode In xnl
                            WinsServer = New DataObjectV322.Device.AdminSetting.Network.Parameter.CWinsServer()
                            ' The paths are relative, so they read only the children of this Server.
                            WinsServer.Index = isNullStr(xnSv.SelectSingleNode("Index/text()", nsmgr))
                            WinsServer.IpAddress = isNullStr(xnSv.SelectSingleNode("IpAddress/text()", nsmgr))
                            If xnSv.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                                WinsServer.Priority = isNullStr(xnSv.SelectSingleNode("Priority/text()", nsmgr))
                            End If
                            .WinsServerList.Add(WinsServer.Copy)
                            i += 1
                        Next
                        ' Pads the list to at least two entries: no Server gives two blanks, one
                        ' Server gives one blank, and two or more add none.
                        For i = i To 1
                            WinsServer = New DataObjectV322.Device.AdminSetting.Network.Parameter.CWinsServer()
                            .WinsServerList.Add(WinsServer.Copy)
                        Next
                    End With

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                xs = Nothing
                obj = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Set Authentication Capability XML to Device Authentication Capability Object ( v4.1.23001.7001 > )
        ''' </summary>
        ''' <param name="xmlMessage">xmlMessage</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV322.Device.UserAuth.CAuthCapability) As Boolean
            Dim xDoc As XmlDocument = New XmlDocument()

            xDoc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so malformed XML throws to the caller instead of
            ' returning False.
            xDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            ' Unlike the network readers, this function uses the prefix: the query below finds the
            ' response element only when it is in the caller's namespace.
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xn As XmlNode

            Try
                ' If the response element is absent or in another namespace, the function returns
                ' False and AuthCapability is left unchanged.
                xn = xDoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
                If xn Is Nothing Then
                    Return False
                End If

                ' This path has no prefix and no nsmgr, so it matches the first MaxEntry in no
                ' namespace anywhere in the message. If there is none, reading Value on Nothing
                ' throws. The Catch swallows that, and the function ends without a Return, which
                ' yields the Boolean default False. The string is converted at run time to
                ' MaxEntry's type, and a failed conversion also ends as False.
                AuthCapability.MaxEntry = xDoc.SelectSingleNode("//MaxEntry/text()").Value
                Return True
            Catch ex As Exception
                xn = Nothing
            End Try
        End Function

    End Class
End Namespace
