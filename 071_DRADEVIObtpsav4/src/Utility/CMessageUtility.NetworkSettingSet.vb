' Reads an XML message of device network settings and fills one section of a CDeviceNetworkSetting
' per call. Each method loads the message into its own XmlDocument, finds the element for its
' section with a document-wide XPath query, hands that element's markup to an XmlSerializer built
' for the matching type, and stores the result in the matching property. The methods share no
' state and need no call order, so a caller wanting several sections passes the same message to
' each one. RawPort and TcpipGeneral build lists node by node, and TcpipGeneral pads its IPv4 DNS
' list to eight entries. A True result means the section was stored; False means an element or
' result was missing, depending on the method.
Option Strict On

Imports System
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting

Namespace Utility

  ''' <summary>メッセージを作成するユーティリティ</summary>
  Partial Public Class CMessageUtility

#Region "      SetDeviceNetworkSetting(HTTP)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Http)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Http( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Returns True once the Http element has been read as a Network.CHttp and stored in
      ' DeviceNetworkSetting.Http. It returns False when the serializer yields Nothing, and the
      ' Http property then keeps its previous value. Errors from LoadXml or Deserialize are not
      ' caught here and reach the caller.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      ' With no resolver, LoadXml does not fetch external DTDs or entities that the message refers
      ' to, so the message has to be complete in itself.
      xmlDoc.XmlResolver = Nothing
      ' LoadXml throws XmlException for text that is not well-formed XML, and that includes an
      ' empty string.
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      ' The m prefix is bound to the caller's namespace, but the query below has no prefix. In
      ' XPath 1.0 an unprefixed name matches only elements that are in no namespace.
      xmlNs.AddNamespace("m", MessageNamespace)

      ' //Http returns the first Http element anywhere in the document, in document order, and any
      ' later Http elements are ignored. The message must contain the element: when none exists
      ' the result is Nothing, and reading OuterXml on the next step throws
      ' NullReferenceException.
      XmlNode = xmlDoc.SelectSingleNode("//Http")

      ' HTTP（クライアント）.
      Dim HttpSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CHttp))
      ' Only this element's markup is deserialized, as a standalone document. The root name that
      ' Network.CHttp maps to must therefore be Http, or Deserialize throws
      ' InvalidOperationException.
      obj = HttpSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        ' DirectCast is enough here because the serializer was built for Network.CHttp and returns
        ' an object of that type.
        DeviceNetworkSetting.Http = DirectCast(obj, Network.CHttp)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(LDAP)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Ldap)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Ldap( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method, applied to the first Ldap element and the Ldap property.
      ' The element must be present, and False means the serializer returned Nothing.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      ' The name test compares whole element names, so only elements named exactly Ldap match. A
      ' namespaced Ldap element does not match.
      XmlNode = xmlDoc.SelectSingleNode("//Ldap")

      Dim LdapSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CLdap))
      obj = LdapSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.Ldap = DirectCast(obj, Network.CLdap)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(Lpr)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Lpr)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Lpr( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first Lpr element, stored in the Lpr property. Lpr_
      ' holds the serializer result only until the cast.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim Lpr_ As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//Lpr")

      Dim LprSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CLpr))
      Lpr_ = LprSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not Lpr_ Is Nothing Then
        DeviceNetworkSetting.Lpr = DirectCast(Lpr_, Network.CLpr)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(MailReceive)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(MailReceive)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_MailReceive( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for MailReceive. A False result leaves
      ' DeviceNetworkSetting.MailReceive unchanged.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      ' XPath compares whole names, so a MailReceiveSmtp element is not picked up by this query.
      ' Its own method reads it.
      XmlNode = xmlDoc.SelectSingleNode("//MailReceive")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CMailReceive))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.MailReceive = DirectCast(obj, Network.CMailReceive)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(MailReceiveSmtp)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(MailReceiveSmtp)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first MailReceiveSmtp element, stored in
      ' MailReceiveSmtp. It can be called before or after the MailReceive method with no effect on
      ' it.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//MailReceiveSmtp")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CMailReceiveSmtp))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.MailReceiveSmtp = DirectCast(obj, Network.CMailReceiveSmtp)
      Else
        Return False
      End If

      Return True

    End Function


#End Region

#Region "      SetDeviceNetworkSetting(MailSend)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(MailSend)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_MailSend( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first MailSend element, stored in MailSend. A
      ' missing element raises an exception rather than returning False.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//MailSend")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CMailSend))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.MailSend = DirectCast(obj, Network.CMailSend)
      Else
        Return False
      End If

      Return True

    End Function


#End Region

#Region "      SetDeviceNetworkSetting(NetWare)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(NetWare)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_NetWare( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first NetWare element, stored in NetWare.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//NetWare")

      Dim NetWareSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CNetWare))
      obj = NetWareSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.NetWare = DirectCast(obj, Network.CNetWare)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(NetworkFax)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(NetworkFax)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first NetworkFax element, stored in NetworkFax.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//NetworkFax")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CNetworkFax))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.NetworkFax = DirectCast(obj, Network.CNetworkFax)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(Ntp)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Ntp)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Ntp( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first Ntp element, stored in Ntp.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//Ntp")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CNtp))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.Ntp = DirectCast(obj, Network.CNtp)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(OpenApi)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(OpenApi)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_OpenApi( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method, but the property filled is OpenApiSetting rather than a
      ' property named after the element.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//OpenApi")

      ' The element is named OpenApi but is read as Network.COpenAPISetting, so that type's
      ' mapping must accept OpenApi as its root name.
      Dim OpenApiSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.COpenAPISetting))
      obj = OpenApiSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.OpenApiSetting = DirectCast(obj, Network.COpenAPISetting)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(RawPort)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(RawPort)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_RawPort( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Rebuilds RawPort.PortSettingList from the PortInfo elements, one CPortSetting per element,
      ' in document order. Unlike most methods here, this one checks for the section element
      ' before doing anything else.
      Dim XmlNodePortInfos As XmlNodeList
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim PortSetting As Network.Parameter.CPortSetting
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//RawPort")
      ' A message without RawPort returns False at this point, before the port list is touched, so
      ' the existing list survives.
      If XmlNode Is Nothing Then
        Return False
      End If
      ' The path starts at the document root, so PortInfo elements under every
      ' RawPort/PortInfoList are gathered, not only those of the element found above. Only
      ' PortInfo elements that sit directly inside PortInfoList are found.
      XmlNodePortInfos = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")

      ' The list is replaced rather than cleared in place, so any object still holding the old
      ' list keeps its old entries. DeviceNetworkSetting.RawPort itself must already exist.
      DeviceNetworkSetting.RawPort.PortSettingList = Nothing
      DeviceNetworkSetting.RawPort.PortSettingList = New Network.Parameter.CPortSettingList

      ' Example: three PortInfo elements give a list of three settings in document order. No
      ' PortInfo elements give an empty list and a True result.
      For Each XmlNodePortInfo As XmlNode In XmlNodePortInfos

        PortSetting = New Network.Parameter.CPortSetting

        Dim PortSettingSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.Parameter.CPortSetting))
        ' Each PortInfo element's markup is deserialized on its own, so CPortSetting must map to a
        ' PortInfo root element.
        obj = PortSettingSerializer.Deserialize(New IO.StringReader(XmlNodePortInfo.OuterXml))
        If Not obj Is Nothing Then
          PortSetting = DirectCast(obj, Network.Parameter.CPortSetting)
        Else
          ' Returning here leaves the settings added so far in the new list, so a False result can
          ' come with a partly filled list.
          Return False
        End If

        ' Entries are appended, so the list order follows the document order of the PortInfo
        ' elements.
        DeviceNetworkSetting.RawPort.PortSettingList.Add(PortSetting)

      Next

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(Slp)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Slp)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Slp( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first Slp element, stored in Slp.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//Slp")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CSlp))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.Slp = DirectCast(obj, Network.CSlp)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(Smime)"
    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Smime)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Smime( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method. The Smime element is read as Network.CSmimeSetting and
      ' stored in the Smime property.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//Smime")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CSmimeSetting))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.Smime = DirectCast(obj, Network.CSmimeSetting)
      Else
        Return False
      End If

      Return True

    End Function
#End Region

#Region "      SetDeviceNetworkSetting(Snmp)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(Snmp)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_Snmp( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first Snmp element, stored in Snmp.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//Snmp")

      Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CSnmp))
      obj = Serializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.Snmp = DirectCast(obj, Network.CSnmp)
      Else
        Return False
      End If

      Return True

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(TcpipGeneral)"

    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(TcpipGeneral)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_TcpipGeneral( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Deserializes TcpipGeneral and then rebuilds its IPv4 and IPv6 DNS server lists straight
      ' from the XML, padding the IPv4 list to eight entries. Everything after LoadXml runs inside
      ' Try, so a missing TcpipGeneral element or a serializer error gives False here. Markup that
      ' is not well-formed still throws from LoadXml, because that call sits outside the Try.
      Dim nodeList As XmlNodeList
      Dim XmlNode As XmlNode
      Dim XmlNodeIpv6 As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object
      Dim DnsServer As Network.Parameter.CDnsServer
      Dim TcpipGeneralSerializer As System.Xml.Serialization.XmlSerializer
      ' list counts the IPv4 DNS servers read below; the padding loop runs on from that count.
      Dim list As Integer = 0

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//TcpipGeneral")
      Try
        TcpipGeneralSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Network.CTcpipGeneral))
        ' When XmlNode is Nothing, the exception raised here is caught below and the method
        ' returns False.
        obj = TcpipGeneralSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
        If Not obj Is Nothing Then
          ' TcpipGeneral is assigned before the DNS lists are rebuilt, so a failure further down
          ' still leaves the new object in place.
          DeviceNetworkSetting.TcpipGeneral = DirectCast(obj, Network.CTcpipGeneral)
          ' Dnsの設定
          With DeviceNetworkSetting.TcpipGeneral.Dns

            ' IPv4の DNSサーバー設定
            nodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")
            ' Whatever the serializer put in DNSServerList is discarded. The list is rebuilt only
            ' from these Server nodes, and its size depends only on them.
            .DNSServerList = Nothing
            .DNSServerList = New Network.Parameter.CDNSServerList
            For Each XmlNodeIpv4 As XmlNode In nodeList
              DnsServer = New Network.Parameter.CDnsServer
              ' The paths are relative, so each value is read from this Server element only.
              DnsServer.Index = isNullStr(XmlNodeIpv4.SelectSingleNode("Index/text()", xmlNs))
              DnsServer.IpAddress = isNullStr(XmlNodeIpv4.SelectSingleNode("IpAddress/text()", xmlNs))
              ' Priority is optional. When the element is missing, the new CDnsServer keeps
              ' whatever Priority it was created with.
              If XmlNodeIpv4.SelectSingleNode("Priority/text()", xmlNs) IsNot Nothing Then
                DnsServer.Priority = isNullStr(XmlNodeIpv4.SelectSingleNode("Priority/text()", xmlNs))
              End If
              .DNSServerList.Add(DnsServer.Copy)
              list = list + 1
            Next
            ' The count is saved here because list is reused as the counter of the padding loop
            ' further down.
            Dim dnsIpv4Count As Integer = list

            ' IPv6の DNSサーバー設定
            .DNSIpv6ServerList = Nothing
            ' The IPv6 list is rebuilt the same way from Ipv6ServerList but is never padded, so it
            ' holds exactly as many entries as there are Server nodes.
            .DNSIpv6ServerList = New Network.Parameter.CDNSIpv6ServerList
            For Each XmlNodeIpv6 In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
              DnsServer = New Network.Parameter.CDnsServer
              DnsServer.Index = isNullStr(XmlNodeIpv6.SelectSingleNode("Index/text()", xmlNs))
              DnsServer.IpAddress = isNullStr(XmlNodeIpv6.SelectSingleNode("IpAddress/text()", xmlNs))
              If XmlNodeIpv6.SelectSingleNode("Priority/text()", xmlNs) IsNot Nothing Then
                DnsServer.Priority = isNullStr(XmlNodeIpv6.SelectSingleNode("Priority/text()", xmlNs))
              End If
              .DNSIpv6ServerList.Add(DnsServer.Copy)
            Next

            ' リストが8に満たない場合、補完する。
            For list = dnsIpv4Count To 7
              ' Example: with 3 IPv4 servers the loop runs from 3 to 7 and adds 5 default entries,
              ' for 8 in all. With 8 or more servers the range is empty and nothing is added, so a
              ' longer list stays as it is.
              DnsServer = New Network.Parameter.CDnsServer
              .DNSServerList.Add(DnsServer.Copy)
            Next

          End With

          ' True is returned only after both DNS lists are rebuilt. Any exception between here and
          ' the deserialization becomes False.
          Return True
        Else
          Return False
        End If
      Catch ex As Exception
        ' The exception itself is not passed on, so the caller cannot tell a missing element from
        ' markup the serializer rejected.
        Return False
      Finally
        ' Clearing these locals does not change the value already chosen by Return; Finally runs
        ' on every exit path.
        TcpipGeneralSerializer = Nothing
        obj = Nothing
        DnsServer = Nothing
      End Try

    End Function

#End Region

#Region "      SetDeviceNetworkSetting(TcpSocket)"
    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(TcpSocket)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_TcpSocket( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Same steps as the Http method for the first TcpSocket element, stored in TcpSocket.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      XmlNode = xmlDoc.SelectSingleNode("//TcpSocket")

      Dim TcpSocketSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.CTcpSocket))
      obj = TcpSocketSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
      If Not obj Is Nothing Then
        DeviceNetworkSetting.TcpSocket = DirectCast(obj, Network.CTcpSocket)
      Else
        Return False
      End If

      Return True

    End Function
#End Region

#Region "      SetDeviceNetworkSetting(WebService)"
    ''' <summary>
    ''' XMLメッセージをオブジェクトにセット(WebService)
    ''' </summary>
    ''' <param name="xmlMessage">ネットワーク設定情報 XMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定情報オブジェクト</param>
    ''' <returns>エラーステータス</returns>
    Public Shared Function SetDeviceNetworkSetting_WebService( _
                                  ByVal xmlMessage As String, _
                                  ByVal MessageNamespace As String, _
                                  ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting _
                                  ) As Boolean

      ' Fills up to three parts of DeviceNetworkSetting.WebService from the WebService,
      ' ScanService and PrintService elements. Each part is optional: an absent element is
      ' skipped, and True comes back even when none of the three exist. False comes only when the
      ' serializer returns Nothing for an element that is present.
      Dim XmlNode As XmlNode
      Dim xmlDoc As New XmlDocument
      Dim xmlNs As Xml.XmlNamespaceManager
      Dim obj As Object

      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      xmlNs = New XmlNamespaceManager(xmlDoc.NameTable)
      xmlNs.AddNamespace("m", MessageNamespace)

      ' Unlike most methods here, a missing element is skipped rather than causing an exception.
      XmlNode = xmlDoc.SelectSingleNode("//WebService")
      If XmlNode IsNot Nothing Then
        Dim WebServiceSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.Parameter.CWebService))
        obj = WebServiceSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
        If Not obj Is Nothing Then
          ' Only the WebService sub-property is replaced; DeviceNetworkSetting.WebService itself
          ' must already exist.
          DeviceNetworkSetting.WebService.WebService = DirectCast(obj, Network.Parameter.CWebService)
        Else
          Return False
        End If
      End If

      ' //ScanService is searched from the document root, not inside WebService, so it is found
      ' wherever it appears.
      XmlNode = xmlDoc.SelectSingleNode("//ScanService")
      If XmlNode IsNot Nothing Then
        Dim WebServiceSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.Parameter.CScanService))
        obj = WebServiceSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
        If Not obj Is Nothing Then
          DeviceNetworkSetting.WebService.ScanService = DirectCast(obj, Network.Parameter.CScanService)
        Else
          ' A False result here leaves WebService already assigned from the previous step; earlier
          ' steps are not undone.
          Return False
        End If
      End If

      XmlNode = xmlDoc.SelectSingleNode("//PrintService")
      If XmlNode IsNot Nothing Then
        ' Each step declares its own serializer inside its If block, so the three declarations
        ' with the same name do not clash.
        Dim WebServiceSerializer As New System.Xml.Serialization.XmlSerializer(GetType(Network.Parameter.CPrintService))
        obj = WebServiceSerializer.Deserialize(New IO.StringReader(XmlNode.OuterXml))
        If Not obj Is Nothing Then
          DeviceNetworkSetting.WebService.PrintService = DirectCast(obj, Network.Parameter.CPrintService)
        Else
          Return False
        End If
      End If

      ' Reached when every present element was stored, and also when none of the three elements
      ' exist.
      Return True

    End Function
#End Region

  End Class

End Namespace
