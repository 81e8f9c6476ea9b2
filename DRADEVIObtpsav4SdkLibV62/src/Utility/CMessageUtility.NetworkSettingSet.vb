Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Enumerator

Namespace Utility
  ''' <summary>Other resoruce division of CMessageUtility class.</summary>
  ''' <remarks></remarks>
  Partial Public Class CMessageUtility

#Region "public static function"

#Region "NetworkSetting"

    ''' <summary>
    ''' SetDeviceNetworkSetting Ftpd process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      ' With no resolver, LoadXml does not fetch external DTDs or entities named in the message.
      ' Malformed XML throws an XmlException, which this method does not catch.
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get FTP child element in xmlDocument
      Dim xmlNodeFTP As XmlNode = xmlDoc.SelectSingleNode("//Ftpd")

      'Set the "CFtpd" data
      xs = New XmlSerializer(GetType(CFtpd))
      ' The XPath name has no prefix, so it matches only an Ftpd element in no namespace, taking
      ' the first one in document order anywhere in the message. If none exists, xmlNodeFTP is
      ' Nothing and OuterXml throws a NullReferenceException instead of returning False. The
      ' element must also match the root name CFtpd serializes to, or Deserialize throws an
      ' InvalidOperationException. The other single-section methods below follow the same rules
      ' for their own element.
      Obj = xs.Deserialize(New StringReader(xmlNodeFTP.OuterXml))
      ' Parse and shape errors throw rather than reaching the False branch, so callers need to
      ' handle exceptions as well as a False result.
      If Obj IsNot Nothing Then
        ' The whole Ftpd object is replaced. Values absent from the element take the defaults of a
        ' new CFtpd, not the earlier settings.
        DeviceNetworkSetting.Ftpd = CType(Obj, CFtpd)
      Else
        Return False
      End If
      ' True means only that an Ftpd element was found and deserialized.
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Ipp process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Ipp child element in xmlDocument
      Dim xmlNodeIPP As XmlNode = xmlDoc.SelectSingleNode("//Ipp")

      'Set the "CIpp" data
      xs = New XmlSerializer(GetType(CIpp))
      Obj = xs.Deserialize(New StringReader(xmlNodeIPP.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Ipp = CType(Obj, CIpp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Http process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Http child element in xmlDocument
      Dim xmlNodeHttp As XmlNode = xmlDoc.SelectSingleNode("//Http")

      'Set the "CHttp" data
      xs = New XmlSerializer(GetType(CHttp))
      Obj = xs.Deserialize(New StringReader(xmlNodeHttp.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Http = CType(Obj, CHttp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Ldap process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Ldap child element in xmlDocument
      Dim xmlNodeLdap As XmlNode = xmlDoc.SelectSingleNode("//Ldap")

      'Set the "CLDAP" in xmlnode data
      xs = New XmlSerializer(GetType(CLdap))
      Obj = xs.Deserialize(New StringReader(xmlNodeLdap.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Ldap = CType(Obj, CLdap)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Lpr process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Lpr child element in xmlDocument
      Dim xmlNodeLpr As XmlNode = xmlDoc.SelectSingleNode("//Lpr")

      'Set the "CLpr" data
      xs = New XmlSerializer(GetType(CLpr))
      Obj = xs.Deserialize(New StringReader(xmlNodeLpr.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Lpr = CType(Obj, CLpr)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting MailReceive process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get MailReceive child element in xmlDocument
      Dim xmlNodeMailReceive As XmlNode = xmlDoc.SelectSingleNode("//MailReceive")

      'Set the "CMailReceive" data
      xs = New XmlSerializer(GetType(CMailReceive))
      ' XPath matches the exact name, so this finds MailReceive and never MailReceiveSmtp.
      Obj = xs.Deserialize(New StringReader(xmlNodeMailReceive.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.MailReceive = CType(Obj, CMailReceive)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting MailReceiveSmtp process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get MailReceiveSmtp child element in xmlDocument
      Dim xmlNodeMailReceiveSmtp As XmlNode = xmlDoc.SelectSingleNode("//MailReceiveSmtp")

      'Set the "CMailReceiveSmtp" data
      xs = New XmlSerializer(GetType(CMailReceiveSmtp))
      Obj = xs.Deserialize(New StringReader(xmlNodeMailReceiveSmtp.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.MailReceiveSmtp = CType(Obj, CMailReceiveSmtp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting MailSend process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get MailSend child element in xmlDocument
      Dim xmlNodeMailSend As XmlNode = xmlDoc.SelectSingleNode("//MailSend")

      'Set the "CMailSend" data
      xs = New XmlSerializer(GetType(CMailSend))
      Obj = xs.Deserialize(New StringReader(xmlNodeMailSend.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.MailSend = CType(Obj, CMailSend)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting NetWare process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get NetWare child element in xmlDocument
      Dim xmlNodeNetWare As XmlNode = xmlDoc.SelectSingleNode("//NetWare")

      'Set the "CNetWare" data
      xs = New XmlSerializer(GetType(CNetWare))
      Obj = xs.Deserialize(New StringReader(xmlNodeNetWare.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.NetWare = CType(Obj, CNetWare)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting NetworkFax process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get NetWorkFax child element in xmlDocument
      Dim xmlNodeNetWorkFax As XmlNode = xmlDoc.SelectSingleNode("//NetworkFax")

      'Set the "CNetWorkFax" data
      xs = New XmlSerializer(GetType(CNetworkFax))
      Obj = xs.Deserialize(New StringReader(xmlNodeNetWorkFax.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.NetworkFax = CType(Obj, CNetworkFax)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting NTP process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get NTP child element in xmlDocument
      Dim xmlNodeNTP As XmlNode = xmlDoc.SelectSingleNode("//Ntp")

      'Set the "CNTP" data
      xs = New XmlSerializer(GetType(CNtp))
      Obj = xs.Deserialize(New StringReader(xmlNodeNTP.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Ntp = CType(Obj, CNtp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting OpenApi process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing

      Dim Obj As Object
      Dim xs As XmlSerializer
      xmlDoc.LoadXml(xmlMessage)
      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get OpenApi child element in xmlDocument
      Dim xmlNodeOpenApi As XmlNode = xmlDoc.SelectSingleNode("//OpenApi")

      xs = New XmlSerializer(GetType(COpenAPISetting))
      ' The element is named OpenApi but is read as COpenAPISetting, so that type's root name must
      ' map to OpenApi or Deserialize throws.
      Obj = xs.Deserialize(New StringReader(xmlNodeOpenApi.OuterXml))
      If Obj IsNot Nothing Then
        ' The result is stored under OpenApiSetting, replacing the previous object as a whole.
        DeviceNetworkSetting.OpenApiSetting = CType(Obj, COpenAPISetting)
      Else
        Return False
      End If

      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting RawPort process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim PortSetting As CPortSetting
      Dim xmlNodeList As XmlNodeList
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get RawPort child element in xmlDocument
      Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//RawPort")

      ' Only this method checks for a missing section before use. A message without RawPort
      ' returns False and leaves PortSettingList untouched.
      If xmlNode Is Nothing Then
        Return False
      End If

      ' The absolute path collects PortInfo entries under every RawPort in the message, not only
      ' under xmlNode.
      xmlNodeList = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")

      ' RawPort must already exist on DeviceNetworkSetting; it is not created here.
      DeviceNetworkSetting.RawPort.PortSettingList = Nothing
      ' The list is replaced before any entry is read. An empty PortInfoList yields an empty list
      ' and True, and a failure partway leaves only the ports read so far.
      DeviceNetworkSetting.RawPort.PortSettingList = New Network.Parameter.CPortSettingList

      For Each node As XmlNode In xmlNodeList
        PortSetting = New Network.Parameter.CPortSetting

        'Set the "CPortSetting" data
        xs = New XmlSerializer(GetType(CPortSetting))
        ' Each PortInfo element must match the root name CPortSetting serializes to. A mismatch
        ' throws out of this method rather than returning False.
        Obj = xs.Deserialize(New StringReader(node.OuterXml))
        If Obj IsNot Nothing Then
          PortSetting = CType(Obj, Network.Parameter.CPortSetting)
        Else
          Return False
        End If

        ' Ports are appended in document order.
        DeviceNetworkSetting.RawPort.PortSettingList.Add(PortSetting)
      Next

      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Slp process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Slp child element in xmlDocument
      Dim xmlNodeSlp As XmlNode = xmlDoc.SelectSingleNode("//Slp")

      'Set the "CSlp" data
      xs = New XmlSerializer(GetType(CSlp))
      Obj = xs.Deserialize(New StringReader(xmlNodeSlp.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Slp = CType(Obj, CSlp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Smime process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Smime child element in xmlDocument
      Dim xmlNodeSmime As XmlNode = xmlDoc.SelectSingleNode("//Smime")

      'Set the "CSmimeSetting" data
      xs = New XmlSerializer(GetType(CSmimeSetting))
      Obj = xs.Deserialize(New StringReader(xmlNodeSmime.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Smime = CType(Obj, CSmimeSetting)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting Snmp process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get Snmp child element in xmlDocument
      Dim xmlNodeSNMP As XmlNode = xmlDoc.SelectSingleNode("//Snmp")

      'Set the "CSnmp" data
      xs = New XmlSerializer(GetType(CSnmp))
      Obj = xs.Deserialize(New StringReader(xmlNodeSNMP.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.Snmp = CType(Obj, CSnmp)
      Else
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting TcipGeneral process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      ' Counts the IPv4 DNS servers read below; the padding loop runs on from that count.
      Dim intCount As Integer = 0
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer = Nothing
      Dim DNSServer As Parameter.CDnsServer = Nothing
      Dim diffieHellmanInfo As New Parameter.CDiffieHellmanInfo
      Dim xmlNodeList As XmlNodeList

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get TcipGeneral child element in xmlDocument
      Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//TcpipGeneral")

      ' Unlike the other methods here, every exception from this point becomes a False return.
      ' This includes a missing TcpipGeneral element and a missing Ipsec field.
      Try
        'Set the "CTcpIpGeneral" data
        xs = New XmlSerializer(GetType(CTcpipGeneral))
        Obj = xs.Deserialize(New StringReader(xmlNode.OuterXml))
        If Obj IsNot Nothing Then
          ' The new TcpipGeneral is stored before the DNS and Ipsec steps run. A later failure
          ' returns False while this deserialized object stays on DeviceNetworkSetting.
          DeviceNetworkSetting.TcpipGeneral = CType(Obj, CTcpipGeneral)
          ' Dns must come out of deserialization as an object; if it is Nothing, the With block
          ' throws and the method returns False.
          With DeviceNetworkSetting.TcpipGeneral.Dns
            ' The absolute path collects Server entries from any TcpipGeneral in the message, not
            ' only from xmlNode.
            xmlNodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

            'Set initial value of DNS Server list
            .DNSServerList = Nothing
            ' Any DNS servers that deserialization put here are discarded; the list is rebuilt
            ' only from the Server nodes.
            .DNSServerList = New Parameter.CDnsServerList

            'Loop to add xmlNodeList data to list
            For Each node As XmlNode In xmlNodeList
              DNSServer = New Parameter.CDnsServer

              'Set the "CDnsServer" data
              DNSServer.Index = isNullStr(node.SelectSingleNode("Index/text()", ns))
              DNSServer.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", ns))
              ' A Server without Priority text keeps the value a new CDnsServer starts with.
              If node.SelectSingleNode("Priority/text()", ns) IsNot Nothing Then
                DNSServer.Priority = isNullStr(node.SelectSingleNode("Priority/text()", ns))
              End If
              .DNSServerList.Add(DNSServer.Copy)
              ' intCount tracks the position of the current Server node for the Index and
              ' IpAddress lookups above.
              intCount += 1
            Next
            Dim dnsIpv4Count As Integer = intCount

            'Set initial value of IPV6 DNS Server list 
            .DNSIpv6ServerList = Nothing
            .DNSIpv6ServerList = New Parameter.CDnsIpv6ServerList

            'Loop to add xmlNodeList data to IPV6 server list
            For Each node As XmlNode In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
              DNSServer = New Parameter.CDnsServer

              'Set the "CDnsIpv6Server" data
              DNSServer.Index = isNullStr(node.SelectSingleNode("Index/text()", ns))
              DNSServer.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", ns))
              If node.SelectSingleNode("Priority/text()", ns) IsNot Nothing Then
                DNSServer.Priority = isNullStr(node.SelectSingleNode("Priority/text()", ns))
              End If
              .DNSIpv6ServerList.Add(DNSServer.Copy)
            Next
            For intCount = dnsIpv4Count To 7
              DNSServer = New Parameter.CDnsServer
              .DNSServerList.Add(DNSServer.Copy)
            Next
          End With

          'Add IpsecPolicy element to  Ipsec area respectively
          xmlDoc.LoadXml(xmlMessage)

          ' IpsecPolicy and its VerificationStrength must be objects after deserialization, or the
          ' assignments below throw and the method returns False.
          With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy


            ' Each of these eight elements must exist. A missing one throws inside the Try and
            ' returns False, and the fields assigned before it stay changed.
            .Cookie = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
            .DefaultAction = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
            .IpsecSettingPassedIcmp = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
            .IpsecSettingPassedIcmpV6 = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText

            .VerificationStrength.ExpirationDate = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
            .VerificationStrength.KeyDirections = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
            .VerificationStrength.Chain = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
            .VerificationStrength.LapseConfirmation = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText

          End With

          Return True
        Else
          Return False
        End If
      Catch ex As Exception
        ' The exception is discarded, so callers cannot tell a missing section from a bad value.
        Return False
      Finally
        ' Clearing these locals has no effect on the result or on DeviceNetworkSetting.
        xs = Nothing
        Obj = Nothing
        DNSServer = Nothing
      End Try

    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting TcpSocket process
    ''' </summary>
    ''' <param name="xmlMessage">message string</param>
    ''' <param name="MessageNamespace">name space of command message</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns></returns>
    ''' <remarks>return value is true or false</remarks>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
      'create instance of XmlDocument class
      Dim xmlDoc As New XmlDocument
      xmlDoc.XmlResolver = Nothing
      Dim Obj As Object
      Dim xs As XmlSerializer

      'Import message string to instance of XmlDocument
      xmlDoc.LoadXml(xmlMessage)

      Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
      ns.AddNamespace("m", MessageNamespace)

      'Get TcpSocket child element in xmlDocument
      Dim xmlNodeTcpSocket As XmlNode = xmlDoc.SelectSingleNode("//TcpSocket")

      'Set the "CTcpSocket" data
      xs = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Network.CTcpSocket))
      Obj = xs.Deserialize(New StringReader(xmlNodeTcpSocket.OuterXml))
      If Obj IsNot Nothing Then
        DeviceNetworkSetting.TcpSocket = CType(Obj, DataObjectV62.Device.AdminSetting.Network.CTcpSocket)
      Else
        Return False
      End If
      Return True
    End Function

#End Region

#End Region

  End Class

End Namespace
