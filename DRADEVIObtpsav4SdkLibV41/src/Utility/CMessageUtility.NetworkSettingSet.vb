' Fills one section at a time of a device network-setting object from an XML message string. Each
' public shared function parses the whole message again and finds its section's element by name
' with a document-wide XPath search. It then turns that element's outer XML into the matching data
' object with an XmlSerializer, stores the result on the passed-in setting object, and returns
' True on success. The functions share no state and can be called in any order, and each writes
' only the section it handles. Most sections are deserialized in one piece; RawPort rebuilds its
' port list per PortInfo element, TcpipGeneral rebuilds its DNS server lists from child text, and
' WebService fills up to three optional sub-sections.
#Region " Imports "

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net
Imports System.Web
Imports System.Security.Cryptography

#End Region

Namespace Utility
    Partial Public Class CMessageUtility
#Region "Device DeviceSetting - Admin - Network - Http"

        ''' <summary>
        ''' Reads the Http section into DeviceNetworkSetting.Http. The message must contain an Http
        ''' element: when it has none, SelectSingleNode gives Nothing and reading OuterXml throws a
        ''' NullReferenceException, so the caller sees an exception rather than False. Malformed XML
        ''' makes LoadXml throw an XmlException, which is not caught here either.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            ' The // search covers the whole document and returns the first Http element in
            ' document order, however deeply nested. Because the name carries no prefix, XPath 1.0
            ' matches it only when the element is in no namespace.
            xmlNode = xmlDoc.SelectSingleNode("//Http")

            ' A new XmlSerializer for CHttp is built on every call; this class keeps nothing
            ' between calls.
            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CHttp))
            ' OuterXml includes the Http element's own tags, so the serializer reads it as a
            ' standalone document rooted at that element. A root that CHttp's serialization
            ' mapping does not accept makes Deserialize throw an InvalidOperationException.
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                ' Replaces the whole Http object on the setting passed in; no field of the
                ' previous Http value is kept or merged.
                DeviceNetworkSetting.Http = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CHttp)
                Return True
            Else
                ' Reached only when Deserialize gives Nothing, and DeviceNetworkSetting is left as
                ' it was.
                Return False
            End If
        End Function
#End Region
#Region "Device DeviceSetting - Admin - Network - Ldap"

        ''' <summary>
        ''' Same flow as the Http reader, for the first Ldap element, producing a CLdap stored in
        ''' the Ldap property. A message with no Ldap element throws at OuterXml instead of
        ''' returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//Ldap")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CLdap))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                ' Only the Ldap property changes; every other section of DeviceNetworkSetting
                ' keeps its previous value.
                DeviceNetworkSetting.Ldap = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CLdap)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - Lpr"

        ''' <summary>
        ''' Reads the Lpr section: the first Lpr element is deserialized into a CLpr that replaces
        ''' DeviceNetworkSetting.Lpr. As in the other single-section readers, an absent element
        ''' throws at OuterXml rather than returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//Lpr")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CLpr))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.Lpr = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CLpr)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - MailReceive"

        ''' <summary>
        ''' Reads the first MailReceive element into a CMailReceive. The search //MailReceive does
        ''' not match MailReceiveSmtp, because XPath compares whole element names, so this function
        ''' and the next each read their own element even when both appear in one message.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//MailReceive")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CMailReceive))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.MailReceive = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CMailReceive)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - MailReceiveSmtp"

        ''' <summary>
        ''' Reads the MailReceiveSmtp element into a CMailReceiveSmtp stored in MailReceiveSmtp,
        ''' independently of MailReceive. Calling both functions on one message sets both
        ''' properties.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//MailReceiveSmtp")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CMailReceiveSmtp))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.MailReceiveSmtp = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CMailReceiveSmtp)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - MailSend"

        ''' <summary>
        ''' Reads the first MailSend element into a CMailSend that replaces MailSend; only that
        ''' property is written.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//MailSend")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CMailSend))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.MailSend = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CMailSend)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - NetWare"

        ''' <summary>
        ''' Deserializes the first NetWare element as a CNetWare and stores it in NetWare. It
        ''' returns False only if Deserialize yields Nothing.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//NetWare")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CNetWare))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.NetWare = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CNetWare)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - NetworkFax"

        ''' <summary>
        ''' Reads NetworkFax the same way. The element, the type and the property line up as
        ''' NetworkFax, CNetworkFax and NetworkFax.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//NetworkFax")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CNetworkFax))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.NetworkFax = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CNetworkFax)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - Ntp"

        ''' <summary>
        ''' Reads the first Ntp element into a CNtp and replaces the Ntp property with it.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//Ntp")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CNtp))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.Ntp = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CNtp)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - OpenApi"

        ''' <summary>
        ''' Here the element name, the data type and the target property differ in spelling: the
        ''' OpenApi element becomes a COpenAPISetting stored in OpenApiSetting.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//OpenApi")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                     GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.COpenAPISetting))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.OpenApiSetting = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.COpenAPISetting)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - RawPort"

        ''' <summary>
        ''' Unlike most readers here, this one returns False when the message has no RawPort
        ''' element, before touching DeviceNetworkSetting. It rebuilds only RawPort.PortSettingList,
        ''' one CPortSetting per PortInfo element, and leaves the rest of RawPort as it was.
        ''' DeviceNetworkSetting.RawPort must already hold an object, since its list property is set
        ''' directly.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeList As XmlNodeList
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            Dim Value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPortSetting
            xmlNode = xmlDoc.SelectSingleNode("//RawPort")
            If xmlNode Is Nothing Then
                Return False
            End If
            ' This path collects PortInfo elements under every RawPort/PortInfoList in the
            ' document, in document order, not just under the RawPort found above. With zero
            ' matches the list ends up empty and the function still returns True.
            xmlNodeList = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")
            ' The old list is dropped before any PortInfo is parsed, so a failure later in the
            ' loop leaves a new list holding only the entries added so far.
            DeviceNetworkSetting.RawPort.PortSettingList = Nothing
            DeviceNetworkSetting.RawPort.PortSettingList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPortSettingList
            For Each node As System.Xml.XmlNode In xmlNodeList
                Value = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPortSetting
                serializer = New XmlSerializer( _
                    GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPortSetting))
                ' Each PortInfo's outer XML is deserialized on its own as a CPortSetting, with a
                ' fresh serializer for every element.
                xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(node.OuterXml))
                If Not xmlNodeObject Is Nothing Then
                    Value = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPortSetting)
                Else
                    ' Returns in the middle of the loop. With three PortInfo elements where the
                    ' second deserializes to Nothing, the list keeps one entry and the function
                    ' returns False.
                    Return False
                End If
                DeviceNetworkSetting.RawPort.PortSettingList.Add(Value)
            Next

            ' Reached once every PortInfo element has been added.
            Return True
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - Slp"

        ''' <summary>
        ''' Reads the first Slp element into a CSlp that replaces the Slp property.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//Slp")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSlp))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.Slp = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSlp)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - Smime"

        ''' <summary>
        ''' The Smime element maps to the CSmimeSetting type but is stored in the property named
        ''' Smime.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//Smime")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSmimeSetting))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.Smime = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSmimeSetting)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - Snmp"

        ''' <summary>
        ''' Reads the first Snmp element into a CSnmp that replaces the Snmp property. A missing
        ''' element throws rather than returning False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//Snmp")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSnmp))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.Snmp = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSnmp)
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - TcpipGeneral"

        ''' <summary>
        ''' Reads the TcpipGeneral section in two passes. The serializer first builds the whole
        ''' CTcpipGeneral, then both DNS server lists under Dns are discarded and rebuilt by reading
        ''' each Server element's Index, IpAddress and Priority text directly. Any exception inside
        ''' the Try becomes False, including a missing TcpipGeneral element, which fails at
        ''' OuterXml. LoadXml runs before the Try, so malformed XML still throws to the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object

            Dim xmlNodeList As XmlNodeList
            Dim serializer As XmlSerializer
            Dim Value As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CDnsServer
            xmlNode = xmlDoc.SelectSingleNode("//TcpipGeneral")

            Try
                serializer = New XmlSerializer( _
                        GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CTcpipGeneral))

                xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
                If Not xmlNodeObject Is Nothing Then
                    ' TcpipGeneral is replaced before the DNS lists are rebuilt. An exception
                    ' during the rebuild therefore leaves the new object in place with partly
                    ' filled lists, and the function returns False.
                    DeviceNetworkSetting.TcpipGeneral = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CTcpipGeneral)
                    ' The serializer must have produced a Dns object, because the With block sets
                    ' its list properties directly.
                    With DeviceNetworkSetting.TcpipGeneral.Dns
                        ' Server elements under every TcpipGeneral/Dns/ServerList in the message
                        ' are collected. xmlNodeList is kept in a variable because its Count
                        ' drives the padding below.
                        xmlNodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
                        ' Whatever list deserialization placed here is discarded; only the entries
                        ' read below end up in DNSServerList.
                        .DNSServerList = Nothing
                        .DNSServerList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CDNSServerList
                        ' Each Server, in document order, adds one entry to DNSServerList.
                        For Each node As System.Xml.XmlNode In xmlNodeList
                            Value = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CDnsServer
                            ' The paths are relative, so they are evaluated from node and read
                            ' only the children of this Server.
                            Value.Index = isNullStr(node.SelectSingleNode("Index/text()", mgr))
                            Value.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", mgr))
                            ' When this Server has no Priority text, Priority keeps the value a new CDnsServer
                            ' starts with.
                            If node.SelectSingleNode("Priority/text()", mgr) IsNot Nothing Then
                                Value.Priority = isNullStr(node.SelectSingleNode("Priority/text()", mgr))
                            End If

                            ' What Value.Copy returns is added rather than Value itself, and Value
                            ' is set to a new object on the next pass.
                            .DNSServerList.Add(Value.Copy)

                        Next

                        ' The IPv6 list is rebuilt the same way from Ipv6ServerList/Server
                        ' elements, with the same Priority rule, but it gets no padding below.
                        .DNSIpv6ServerList = Nothing
                        .DNSIpv6ServerList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList
                        ' The node list is used inline here, so its count is not kept.
                        For Each node As System.Xml.XmlNode In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                            Value = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CDnsServer
                            Value.Index = isNullStr(node.SelectSingleNode("Index/text()", mgr))
                            Value.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", mgr))
                            If node.SelectSingleNode("Priority/text()", mgr) IsNot Nothing Then
                                Value.Priority = isNullStr(node.SelectSingleNode("Priority/text()", mgr))
                            End If


                            .DNSIpv6ServerList.Add(Value.Copy)

                        Next

                        ' This appends empty CDnsServer entries to DNSServerList only, one for
                        ' each k from the Server count up to 7. With five servers that adds three
                        ' entries (k = 5, 6, 7), and with eight or more it adds none.
                        Dim k As Integer = xmlNodeList.Count
                        While (k <= 7)
                            Value = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CDnsServer

                            .DNSServerList.Add(Value.Copy)
                            k = k + 1
                        End While

                    End With
                    ' A Return inside Try still runs the Finally block first; clearing the locals
                    ' there does not change the Boolean already chosen.
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Every failure in the Try ends here, from a missing element to a serializer or
                ' text-reading error. The exception detail is dropped, and DeviceNetworkSetting
                ' keeps whatever was assigned before the failure.
                Return False

            Finally
                ' These assignments only release local references; they do not touch
                ' DeviceNetworkSetting.
                serializer = Nothing
                xmlNodeObject = Nothing
                Value = Nothing
            End Try
        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - TcpSocket"

        ''' <summary>
        ''' Reads the first TcpSocket element into a CTcpSocket that replaces the TcpSocket
        ''' property.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            xmlNode = xmlDoc.SelectSingleNode("//TcpSocket")

            serializer = New System.Xml.Serialization.XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CTcpSocket))
            xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
            If Not xmlNodeObject Is Nothing Then
                DeviceNetworkSetting.TcpSocket = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CTcpSocket)
                Return True
            Else
                Return False
            End If

        End Function
#End Region

#Region "Device DeviceSetting - Admin - Network - WebServices"

        ''' <summary>
        ''' Fills up to three sub-objects of DeviceNetworkSetting.WebService from the WebService,
        ''' ScanService and PrintService elements, each looked up with its own document-wide search.
        ''' Each section is optional: a missing element leaves its property as it was, so a message
        ''' with none of the three returns True without changing anything.
        ''' DeviceNetworkSetting.WebService must already hold an object.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim mgr As New XmlNamespaceManager(xmlDoc.NameTable)
            mgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As System.Xml.XmlNode
            Dim xmlNodeObject As Object
            Dim serializer As XmlSerializer
            ' The search matches only an element named exactly WebService; ScanService and
            ' PrintService are found by their own searches below, wherever they are nested.
            xmlNode = xmlDoc.SelectSingleNode("//WebService")

            If xmlNode IsNot Nothing Then
                serializer = New System.Xml.Serialization.XmlSerializer( _
                    GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CWebService))
                xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
                If Not xmlNodeObject Is Nothing Then
                    DeviceNetworkSetting.WebService.WebService = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CWebService)
                Else
                    ' Stops before ScanService and PrintService are read.
                    Return False
                End If
            End If
            ' The same xmlNode variable is reused. The order WebService, ScanService, PrintService
            ' matters only when one of them fails, since sections earlier in that order stay
            ' assigned.
            xmlNode = xmlDoc.SelectSingleNode("//ScanService")

            If xmlNode IsNot Nothing Then
                serializer = New System.Xml.Serialization.XmlSerializer( _
                    GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CScanService))
                xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
                If Not xmlNodeObject Is Nothing Then
                    DeviceNetworkSetting.WebService.ScanService = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CScanService)
                Else
                    ' WebService, if present, is already assigned at this point and stays
                    ' assigned.
                    Return False
                End If
            End If
            xmlNode = xmlDoc.SelectSingleNode("//PrintService")

            If xmlNode IsNot Nothing Then
                serializer = New System.Xml.Serialization.XmlSerializer( _
                    GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPrintService))
                xmlNodeObject = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
                If Not xmlNodeObject Is Nothing Then
                    DeviceNetworkSetting.WebService.PrintService = CType(xmlNodeObject, DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CPrintService)
                Else
                    ' WebService and ScanService, when present, keep the values set above.
                    Return False
                End If
            End If

            ' Returned whenever no present section deserialized to Nothing, including when none of
            ' the three elements exists.
            Return True
        End Function
#End Region

    End Class

End Namespace
