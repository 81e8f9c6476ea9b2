' Reads device response messages in XML and fills the caller's network setting object, or an auth
' capability object, one section per call. Each public shared function parses its own copy of the
' message string into an XmlDocument with no XmlResolver and finds a section by element name. Most
' functions then turn that section into the matching data-object type with XmlSerializer and store
' it on a property of the object passed in. The functions share no state, so several sections can
' be taken from one message by calling several functions with the same string, in any order. The
' KDF alias and the imported namespaces point at the DataObjectV401 types when SDKLIBV401 is
' defined and at DataObjectV40 otherwise. RawPort, TcpipGeneral and WindowsNetwork also rebuild a
' port or server list node by node, and TcpipGeneral and WindowsNetwork pad their server lists to
' a minimum length.
Imports System.Xml
Imports System.Xml.Serialization

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports KDF = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports KDF = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
  Partial Public Class CMessageUtility

#Region "SetDevleopResponse(Network Setting)"

#Region "Common"


    ''' <summary>
    ''' Returns True once the Ldap section has been deserialized and stored. A malformed message
    ''' makes LoadXml throw an XmlException, and nothing here catches it. If the message has no Ldap
    ''' element, xmlNode is Nothing and reading OuterXml throws, so the caller gets an exception
    ''' rather than False. DeviceNetworkSetting must already be an instance, because only its
    ''' property is set.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      ' "//Ldap" selects the first element named Ldap at any depth, in document order. Because the
      ' path has no prefix, it matches only an Ldap element that is in no namespace.
      Const AcceptXpath As String = "//Ldap"
      Dim readXmlDoc As New XmlDocument
      ' With no resolver, DTD references and external entities in the message are not fetched
      ' while the message is loaded.
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CLdap))
      ' The element's OuterXml is read as a standalone document, so the section becomes the root
      ' that XmlSerializer sees. Its name must match the root name the serializer expects for
      ' CLdap; otherwise Deserialize throws InvalidOperationException.
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        ' The whole Ldap object is replaced, so no earlier value on DeviceNetworkSetting.Ldap
        ' survives.
        DeviceNetworkSetting.Ldap = CType(retObj, KDF.Device.AdminSetting.Network.CLdap)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps as the Ldap reader, applied to the first Lpr element, and replaces
    ''' DeviceNetworkSetting.Lpr.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//Lpr"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CLpr))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.Lpr = CType(retObj, KDF.Device.AdminSetting.Network.CLpr)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first MailReceive element and replaces
    ''' DeviceNetworkSetting.MailReceive.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//MailReceive"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CMailReceive))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.MailReceive = CType(retObj, KDF.Device.AdminSetting.Network.CMailReceive)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' XPath compares whole element names, so "//MailReceive" in the previous function never
    ''' matches a MailReceiveSmtp element, and this path never matches a MailReceive element.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//MailReceiveSmtp"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CMailReceiveSmtp))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.MailReceiveSmtp = CType(retObj, KDF.Device.AdminSetting.Network.CMailReceiveSmtp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first MailSend element and replaces
    ''' DeviceNetworkSetting.MailSend.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//MailSend"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CMailSend))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.MailSend = CType(retObj, KDF.Device.AdminSetting.Network.CMailSend)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first NetWare element and replaces
    ''' DeviceNetworkSetting.NetWare.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//NetWare"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CNetWare))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.NetWare = CType(retObj, KDF.Device.AdminSetting.Network.CNetWare)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first NetworkFax element and replaces
    ''' DeviceNetworkSetting.NetworkFax.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//NetworkFax"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CNetworkFax))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.NetworkFax = CType(retObj, KDF.Device.AdminSetting.Network.CNetworkFax)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first Ntp element and replaces DeviceNetworkSetting.Ntp.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//Ntp"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CNtp))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.Ntp = CType(retObj, KDF.Device.AdminSetting.Network.CNtp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' The element is named OpenApi, but it is read as COpenAPISetting and stored in the
    ''' OpenApiSetting property.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//OpenApi"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.COpenAPISetting))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.OpenApiSetting = CType(retObj, KDF.Device.AdminSetting.Network.COpenAPISetting)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Unlike the other readers, this one leaves the RawPort object in place and replaces only its
    ''' PortSettingList, building it from each PortInfo element.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//RawPort"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      ' When the message has no RawPort element, the call returns False and the existing port list
      ' is left untouched.
      If xmlNode Is Nothing Then
        Return False
      End If

      Dim tmpPortSetting As KDF.Device.AdminSetting.Network.Parameter.CPortSetting
      ' The path is absolute, so it searches the whole document rather than only xmlNode, and it
      ' returns PortInfo elements in document order.
      Dim xmlNodeList As XmlNodeList = readXmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")
      Dim retObj As Object = Nothing
      Dim serializer As XmlSerializer
      Dim result As Boolean
      ' The list is replaced before the loop runs, so the earlier ports are gone even if a later
      ' PortInfo fails. DeviceNetworkSetting.RawPort itself must already be an instance.
      DeviceNetworkSetting.RawPort.PortSettingList = Nothing
      DeviceNetworkSetting.RawPort.PortSettingList = New Parameter.CPortSettingList()

      For Each [each] As XmlNode In xmlNodeList
        tmpPortSetting = New Parameter.CPortSetting()

        serializer = New XmlSerializer(GetType(Parameter.CPortSetting))
        ' Each PortInfo element is deserialized alone as a CPortSetting, so its name must match
        ' the root name that type expects.
        retObj = serializer.Deserialize(New System.IO.StringReader([each].OuterXml))
        If retObj IsNot Nothing Then
          tmpPortSetting = CType(retObj, Parameter.CPortSetting)
        Else
          result = False
          ' Exit Function ends the call with the Boolean default, False, and leaves the ports
          ' added so far in the list.
          Exit Function
        End If

        ' Ports are added in the order the PortInfo elements appear in the message.
        DeviceNetworkSetting.RawPort.PortSettingList.Add(tmpPortSetting)
      Next

      ' A RawPort with no PortInfo elements gives an empty list and still returns True.
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first Slp element and replaces DeviceNetworkSetting.Slp.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//Slp"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CSlp))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.Slp = CType(retObj, KDF.Device.AdminSetting.Network.CSlp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Reads the first Smime element as CSmimeSetting and replaces DeviceNetworkSetting.Smime.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//Smime"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CSmimeSetting))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.Smime = CType(retObj, KDF.Device.AdminSetting.Network.CSmimeSetting)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for the first Snmp element and replaces DeviceNetworkSetting.Snmp.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//Snmp"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CSnmp))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.Snmp = CType(retObj, KDF.Device.AdminSetting.Network.CSnmp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Deserializes the first TcpipGeneral element and then rebuilds its DNS server list from the
    ''' Server nodes. The list always ends with at least three entries.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//TcpipGeneral"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      ' ix counts the Server nodes read, and the padding loop then starts from that count.
      Dim ix As Integer = 0
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As XmlSerializer = Nothing
      Dim retObj As Object = Nothing
      Dim tmpDnsServer As Parameter.CDnsServer = Nothing

      ' Everything after LoadXml runs inside this Try. A missing TcpipGeneral element throws at
      ' OuterXml, is caught, and gives False. A malformed message still throws from LoadXml,
      ' because that call is outside the Try.
      Try
        serializer = New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CTcpipGeneral))
        retObj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If retObj IsNot Nothing Then
          ' TcpipGeneral is stored before the DNS list is rebuilt. If a later step throws, the new
          ' TcpipGeneral stays in place while the call returns False.
          DeviceNetworkSetting.TcpipGeneral = CType(retObj, KDF.Device.AdminSetting.Network.CTcpipGeneral)
          ' Dns must be non-null after deserialization; otherwise the first access to
          ' DNSServerList throws and the call returns False.
          With DeviceNetworkSetting.TcpipGeneral.Dns
            ' The path is absolute, so it collects Server elements under any
            ' TcpipGeneral/Dns/ServerList in the message, in document order.
            Dim serverNodes As XmlNodeList = readXmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
            ' Whatever DNSServerList the serializer produced is discarded, so the list holds only
            ' the entries added below.
            .DNSServerList = Nothing
            .DNSServerList = New Parameter.CDNSServerList
            For Each [each] As XmlNode In serverNodes
              tmpDnsServer = New Parameter.CDnsServer
              ' The paths are relative, so they read only the children of this Server.
              tmpDnsServer.Index = isNullStr([each].SelectSingleNode("Index/text()", nsmgr))
              tmpDnsServer.IpAddress = isNullStr([each].SelectSingleNode("IpAddress/text()", nsmgr))
              ' Priority is optional. When this Server has no Priority, the new CDnsServer keeps
              ' its default.
              If [each].SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                tmpDnsServer.Priority = isNullStr([each].SelectSingleNode("Priority/text()", nsmgr))
              End If
              ' The list gets the Copy() of the filled CDnsServer, one entry per Server node.
              .DNSServerList.Add(tmpDnsServer.Copy())

              ix = ix + 1
            Next
            ix = ix
            ' This pads the list to three entries. With 0 servers, ix runs 0 to 2 and adds 3 blank
            ' entries. With 1 server, it adds 2, for a total of 3. With 3 servers the loop is
            ' skipped, and with 5 servers the list keeps all 5.
            For ix = ix To 2
              tmpDnsServer = New Network.Parameter.CDnsServer
              .DNSServerList.Add(tmpDnsServer.Copy)
            Next
          End With

          Return True
        Else
          Return False
        End If
      Catch ex As Exception
        ' Any exception inside the Try gives False, and the changes already made to
        ' DeviceNetworkSetting stay.
        Return False
      Finally
        ' Clearing these locals does not change the returned value or DeviceNetworkSetting.
        serializer = Nothing
        retObj = Nothing
        tmpDnsServer = Nothing
      End Try
    End Function

    ''' <summary>
    ''' Follows the same steps for the first TcpSocket element and replaces
    ''' DeviceNetworkSetting.TcpSocket.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
      Const AcceptXpath As String = "//TcpSocket"
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode(AcceptXpath)
      Dim serializer As New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CTcpSocket))
      Dim retObj As Object = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
      If retObj IsNot Nothing Then
        DeviceNetworkSetting.TcpSocket = CType(retObj, KDF.Device.AdminSetting.Network.CTcpSocket)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Reads up to three optional sections, WebService, ScanService and PrintService, into the
    ''' existing DeviceNetworkSetting.WebService object. That object must already be an instance.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      ' When the WebService element is absent, this block is skipped and the current WebService
      ' value is kept.
      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode("//WebService")
      Dim retObj As Object = Nothing
      Dim serializer As XmlSerializer
      If Not xmlNode Is Nothing Then
        serializer = New XmlSerializer(GetType(Parameter.CWebService))
        retObj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If retObj IsNot Nothing Then
          DeviceNetworkSetting.WebService.WebService = CType(retObj, Parameter.CWebService)
        Else
          Return False
        End If
      End If

      xmlNode = readXmlDoc.SelectSingleNode("//ScanService")
      If Not xmlNode Is Nothing Then
        serializer = New XmlSerializer(GetType(Parameter.CScanService))
        retObj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If retObj IsNot Nothing Then
          DeviceNetworkSetting.WebService.ScanService = CType(retObj, Parameter.CScanService)
        Else
          ' Returning False here leaves any WebService section already stored above in place.
          Return False
        End If
      End If

      xmlNode = readXmlDoc.SelectSingleNode("//PrintService")
      If Not xmlNode Is Nothing Then
        serializer = New XmlSerializer(GetType(Parameter.CPrintService))
        retObj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If retObj IsNot Nothing Then
          DeviceNetworkSetting.WebService.PrintService = CType(retObj, Parameter.CPrintService)
        Else
          ' At this point WebService and ScanService may already have been replaced, even though
          ' the call returns False.
          Return False
        End If
      End If

      ' The call returns True even when none of the three sections is present, in which case
      ' nothing is changed.
      Return True
    End Function

    ''' <summary>
    ''' Deserializes the first WindowsNetwork element, then overwrites three Wins values and
    ''' rebuilds the WINS server list with at least two entries.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef DeviceNetworkSetting As KDF.Device.AdminSetting.CDeviceNetworkSetting) As Boolean


      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      Dim xmlNode As XmlNode = readXmlDoc.SelectSingleNode("//WindowsNetwork")
      Dim ix As Integer = 0
      Dim tmpWinsServerList As Parameter.CWinsServer
      Dim serverNodes As XmlNodeList
      Dim serializer As XmlSerializer
      Dim retObj As Object = Nothing
      ' As in TcpipGeneral, a missing WindowsNetwork element throws at OuterXml and is caught as
      ' False, while LoadXml errors are not caught.
      Try

        serializer = New XmlSerializer(GetType(KDF.Device.AdminSetting.Network.CWindowsNetwork))
        retObj = serializer.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        If retObj IsNot Nothing Then
          DeviceNetworkSetting.WindowsNetwork = CType(retObj, KDF.Device.AdminSetting.Network.CWindowsNetwork)
          ' Wins must be non-null after deserialization; otherwise the call returns False, with
          ' WindowsNetwork already replaced.
          With DeviceNetworkSetting.WindowsNetwork.Wins

            ' A path that starts with // searches the whole document even when called on xmlNode.
            ' A value is overwritten only when a text node exists, so an empty or absent element
            ' keeps the deserialized value.
            If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
              .AutoObtainSetting = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
            End If
            If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
              .Enable = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
            End If
            If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
              .NodeType = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
            End If

            ' Server nodes are taken from the whole document in document order, and the
            ' deserialized WinsServerList is discarded.
            serverNodes = readXmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
            .WinsServerList = Nothing
            .WinsServerList = New Parameter.CWinsServerList

            For Each [each] As XmlNode In serverNodes
              tmpWinsServerList = New Parameter.CWinsServer
              ' The paths are relative, so they read only the children of this Server.
              tmpWinsServerList.Index = isNullStr([each].SelectSingleNode("Index/text()", nsmgr))
              tmpWinsServerList.IpAddress = isNullStr([each].SelectSingleNode("IpAddress/text()", nsmgr))
              If [each].SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                tmpWinsServerList.Priority = isNullStr([each].SelectSingleNode("Priority/text()", nsmgr))
              End If
              .WinsServerList.Add(tmpWinsServerList.Copy)
              ix = ix + 1
            Next
            ix = ix
            ' This pads the list to two entries. With 0 servers it adds 2 blank entries, with 1
            ' server it adds 1, and with 2 or more servers it adds none.
            For ix = ix To 1
              tmpWinsServerList = New Network.Parameter.CWinsServer
              .WinsServerList.Add(tmpWinsServerList.Copy)
            Next
          End With

          Return True
        Else
          Return False
        End If
      Catch ex As Exception
        ' Any exception inside the Try gives False, and the values already assigned stay on
        ' DeviceNetworkSetting.
        Return False
      Finally
        serializer = Nothing
        retObj = Nothing

      End Try

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Sets AuthCapability.MaxEntry when the message has an AppResGetAuthCapability element in
    ''' MessageNamespace. AuthCapability must already be an instance.
    ''' </summary>
    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, _
                               ByVal MessageNamespace As String, _
                               ByRef AuthCapability As KDF.Device.UserAuth.CAuthCapability) As Boolean
      Dim readXmlDoc As New XmlDocument
      readXmlDoc.XmlResolver = Nothing
      readXmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As New XmlNamespaceManager(readXmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)
      Dim parentNode As XmlNode

      Try
        ' Of the functions shown, only this one uses the m prefix. An AppResGetAuthCapability
        ' element in another namespace, or in none, gives False.
        parentNode = readXmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
        If parentNode Is Nothing Then
          Return False
        End If

        ' MaxEntry is the first MaxEntry text in the whole document, found without a namespace. If
        ' it is absent, Value is read on Nothing and the exception is caught below.
        AuthCapability.MaxEntry = readXmlDoc.SelectSingleNode("//MaxEntry/text()").Value


        Return True

      Catch ex As Exception
        ' The Catch has no Return, so the function falls off its end and returns the Boolean
        ' default, False.
        parentNode = Nothing
      End Try
    End Function

  End Class
End Namespace
