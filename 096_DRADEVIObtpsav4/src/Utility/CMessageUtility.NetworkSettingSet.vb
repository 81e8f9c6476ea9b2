' Each function turns one section of a device's XML settings message into a typed object and
' stores it on the CDeviceNetworkSetting the caller passes in, returning True on success and False
' otherwise. Most of them follow one path: load the message into an XmlDocument, find the first
' element with the section's name anywhere in the document, deserialize that element's markup with
' an XmlSerializer for the matching type, and assign the result to one property. RawPort instead
' builds its port list from each PortInfo element. TcpipGeneral deserializes its section, rebuilds
' the IPv4 and IPv6 DNS server lists, pads the IPv4 list, and then overwrites the IPsec policy
' values with text read directly from the message. The functions share no state and each parses
' the message from scratch, so they can be called in any order; each writes only its own property.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Printer
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        '''  HTTP情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Each call parses the whole message again. Malformed XML makes LoadXml throw an
            ' XmlException, which this function does not catch.
            Dim xd As XmlDocument = New XmlDocument()
            ' With no resolver, loading does not fetch any external DTD or entity that the message
            ' refers to.
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            ' The search below uses an unprefixed name, so this "m" mapping plays no part in it.
            ' In XPath an unprefixed name matches only elements that are in no namespace.
            nsmgr.AddNamespace("m", MessageNamespace)

            ' "//" searches the whole document and takes the first match in document order, so if
            ' the message holds two Http elements, only the first is read. If there is none, node
            ' is Nothing and node.OuterXml below throws a NullReferenceException instead of
            ' returning False.
            Dim node As XmlNode = xd.SelectSingleNode("//Http")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CHttp))

            ' The serializer reads only the markup of the found element and its descendants. If
            ' that element's name or content does not match what the CHttp serializer expects,
            ' Deserialize throws an InvalidOperationException, which is not caught here.
            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            ' This returns False only when Deserialize gives back Nothing. A missing element or
            ' bad content ends the call with an exception instead.
            If xObj IsNot Nothing Then
                ' The object is stored as a property of the caller's setting object, so the caller
                ' sees it without the ByRef reference ever being reassigned.
                DeviceNetworkSetting.Http = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  ldap情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader. The message is parsed again here, independently of
            ' any other reader.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' This matches the first element named exactly Ldap, in no namespace, at any depth. A
            ' message without one throws at OuterXml below.
            Dim node As XmlNode = xd.SelectSingleNode("//Ldap")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CLdap))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces any Ldap object the caller's setting already held.
                DeviceNetworkSetting.Ldap = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  lpr情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same load, search and deserialize steps as the Http reader, for the Lpr section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' When several Lpr elements exist, only the first in document order is read.
            Dim node As XmlNode = xd.SelectSingleNode("//Lpr")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CLpr))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's Lpr value with the newly deserialized CLpr.
                DeviceNetworkSetting.Lpr = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  MailReceive情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the MailReceive section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The XPath name test is exact, so this finds only MailReceive elements and never a
            ' MailReceiveSmtp element, which the next function reads separately.
            Dim node As XmlNode = xd.SelectSingleNode("//MailReceive")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CMailReceive))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This overwrites the caller's MailReceive property. A throw from the lines above
                ' leaves the old value in place.
                DeviceNetworkSetting.MailReceive = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  MailReceiveSmtp情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the MailReceiveSmtp section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The first MailReceiveSmtp element anywhere in the message is used, whatever its
            ' parent is.
            Dim node As XmlNode = xd.SelectSingleNode("//MailReceiveSmtp")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CMailReceiveSmtp))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' Assigning the Object result to this property relies on late conversion. The
                ' object already has the CMailReceiveSmtp type that the serializer was built for.
                DeviceNetworkSetting.MailReceiveSmtp = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  MailSend情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the MailSend section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' If the message lacks a MailSend element, the call throws a NullReferenceException
            ' rather than returning False.
            Dim node As XmlNode = xd.SelectSingleNode("//MailSend")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CMailSend))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This stores the result on the caller's setting and reports success.
                DeviceNetworkSetting.MailSend = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  NetWare情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_NetWare(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the NetWare section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Only the first NetWare element in document order is deserialized.
            Dim node As XmlNode = xd.SelectSingleNode("//NetWare")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CNetWare))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's NetWare value.
                DeviceNetworkSetting.NetWare = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  NetworkFax情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the NetworkFax section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The element must be named exactly NetworkFax and have no namespace for this search
            ' to find it.
            Dim node As XmlNode = xd.SelectSingleNode("//NetworkFax")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CNetworkFax))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's NetworkFax value with the new CNetworkFax.
                DeviceNetworkSetting.NetworkFax = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  Ntp情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the Ntp section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' If there are several Ntp elements, the first one wins. If there are none, OuterXml
            ' below throws.
            Dim node As XmlNode = xd.SelectSingleNode("//Ntp")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CNtp))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's Ntp value.
                DeviceNetworkSetting.Ntp = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  OpenApiSetting情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader. Here the element name, the type and the target
            ' property each use a different spelling.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The element searched for is OpenApi, but it is deserialized as COpenAPISetting and
            ' stored in OpenApiSetting.
            Dim node As XmlNode = xd.SelectSingleNode("//OpenApi")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.COpenAPISetting))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's OpenApiSetting value.
                DeviceNetworkSetting.OpenApiSetting = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  RawPort情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' This reader rebuilds a list of port entries instead of deserializing one object for
            ' the whole section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode = xd.SelectSingleNode("//RawPort")
            ' Unlike the simple readers, a missing RawPort element returns False here without
            ' throwing and without touching the caller's list.
            If node Is Nothing Then
                Return False
            End If
            ' This collects every PortInfo element under any RawPort in the document, in document
            ' order. With no PortInfo elements, the loop below does nothing and the call returns
            ' True with an empty list.
            Dim nodeList As XmlNodeList = xd.SelectNodes("//RawPort/PortInfoList/PortInfo")
            Dim s As XmlSerializer
            Dim xObj As Object

            Dim portSetting As CPortSetting

            ' DeviceNetworkSetting.RawPort must already exist, because only its PortSettingList is
            ' replaced. Starting from a new list drops any ports from an earlier call.
            DeviceNetworkSetting.RawPort.PortSettingList = Nothing
            DeviceNetworkSetting.RawPort.PortSettingList = New CPortSettingList()
            ' This loop reuses the node variable, so the RawPort element found above is no longer
            ' held after this point.
            For Each node In nodeList
                portSetting = New CPortSetting()
                s = New XmlSerializer( _
                    GetType(CPortSetting))
                ' Each PortInfo element's own markup is deserialized as a CPortSetting. Content
                ' the serializer cannot read throws, and that exception is not caught.
                xObj = s.Deserialize(New StringReader(node.OuterXml))
                If xObj IsNot Nothing Then
                    portSetting = xObj
                Else
                    ' An early False here leaves the ports already added in the list. For example,
                    ' if the third entry fails, the list keeps the first two.
                    Return False
                End If
                ' Entries keep the order of the PortInfo elements in the message.
                DeviceNetworkSetting.RawPort.PortSettingList.Add(portSetting)
            Next

            Return True
        End Function


        ''' <summary>
        '''  Slp情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the Slp section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Only the first Slp element is read. A message without one throws at OuterXml below.
            Dim node As XmlNode = xd.SelectSingleNode("//Slp")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CSlp))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's Slp value.
                DeviceNetworkSetting.Slp = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  SmimeSetting情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the S/MIME section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The element name searched for is Smime, which is deserialized as a CSmimeSetting.
            Dim node As XmlNode = xd.SelectSingleNode("//Smime")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CSmimeSetting))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's Smime value.
                DeviceNetworkSetting.Smime = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  Snmp情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the Snmp section.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The first Snmp element in document order is used. If there is none, the call throws
            ' at OuterXml.
            Dim node As XmlNode = xd.SelectSingleNode("//Snmp")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CSnmp))
            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's Snmp value.
                DeviceNetworkSetting.Snmp = xObj
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        '''  TcpipGeneral情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Unlike the simple readers, this one wraps its work after LoadXml in Try/Catch. Any
            ' exception there, including a missing TcpipGeneral element, gives False.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            ' Counts the IPv4 DNS servers read below; the padding loop runs on from that count.
            Dim i As Integer = 0
            Dim diffieHellman As CDiffieHellmanInfo = New CDiffieHellmanInfo()
            ' LoadXml runs before the Try, so malformed XML still throws out of this function.
            xd.LoadXml(xmlMessage)
            'Create namespace manager
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' The first TcpipGeneral element is deserialized. The DNS and IPsec queries below,
            ' however, search the whole document.
            Dim node As XmlNode = xd.SelectSingleNode("//TcpipGeneral")
            Dim dns As CDnsServer
            Dim sAux As XmlSerializer
            Dim snmpDate As Object
            Dim nodeListIpv4 As XmlNodeList
            Dim xNodeIpv4 As XmlNode
            Dim xNodeIpv6 As XmlNode
            Try

                'Deserialize Xml to CTcpipGeneral
                sAux = New XmlSerializer( _
                    GetType(DataObjectV521.Device.AdminSetting.Network.CTcpipGeneral))
                ' This fills every part of CTcpipGeneral that the serializer can read from the
                ' element's markup. The lines below then overwrite the DNS lists and some IPsec
                ' policy values.
                snmpDate = sAux.Deserialize(New StringReader(node.OuterXml))

                If snmpDate IsNot Nothing Then
                    ' From here on, the caller's setting already holds the new TcpipGeneral. A
                    ' later exception returns False but does not undo this assignment or the list
                    ' changes that follow.
                    DeviceNetworkSetting.TcpipGeneral = snmpDate
                    ' The deserialized TcpipGeneral must contain a Dns object. Otherwise a
                    ' NullReferenceException is caught and the function returns False.
                    With DeviceNetworkSetting.TcpipGeneral.Dns
                        'Get List dns server info from TcpipGeneral xml message  
                        nodeListIpv4 = xd.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                        ' This discards the IPv4 server list produced by deserialization and
                        ' rebuilds it from the Server elements, one entry per element.
                        .DNSServerList = Nothing
                        .DNSServerList = New CDNSServerList
                        For Each xNodeIpv4 In nodeListIpv4
                            dns = New CDnsServer
                            ' The paths are relative, so they read only the children of this Server.
                            dns.Index = isNullStr(xNodeIpv4.SelectSingleNode("Index/text()", nsmgr))
                            dns.IpAddress = isNullStr(xNodeIpv4.SelectSingleNode("IpAddress/text()", nsmgr))
                            ' When this Server has no Priority text, Priority keeps the value a new CDnsServer
                            ' starts with.
                            If Not xNodeIpv4.SelectSingleNode("Priority/text()", nsmgr) Is Nothing Then
                                dns.Priority = isNullStr(xNodeIpv4.SelectSingleNode("Priority/text()", nsmgr))
                            End If
                            ' The loop adds dns.Copy rather than dns itself. dns is replaced with
                            ' a new object on each pass anyway.
                            .DNSServerList.Add(dns.Copy)
                            i = i + 1
                        Next
                        ' After the loop, this count equals the number of IPv4 Server elements. It
                        ' is saved before i is reused as the padding loop counter.
                        Dim dnsIpv4Count As Integer = i

                        ' The IPv6 list is rebuilt the same way. It is neither counted nor padded.
                        .DNSIpv6ServerList = Nothing
                        .DNSIpv6ServerList = New CDNSIpv6ServerList
                        ' IPv6 entries use the same CDnsServer type and follow the same read rules
                        ' as IPv4 entries, including keeping the starting Priority when that text
                        ' is absent.
                        For Each xNodeIpv6 In xd.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                            dns = New CDnsServer
                            dns.Index = isNullStr(xNodeIpv6.SelectSingleNode("Index/text()", nsmgr))
                            dns.IpAddress = isNullStr(xNodeIpv6.SelectSingleNode("IpAddress/text()", nsmgr))
                            If Not xNodeIpv6.SelectSingleNode("Priority/text()", nsmgr) Is Nothing Then
                                dns.Priority = isNullStr(xNodeIpv6.SelectSingleNode("Priority/text()", nsmgr))
                            End If
                            .DNSIpv6ServerList.Add(dns.Copy)
                        Next
                        ' Adds one empty server to DNSServerList for each value from the number of IPv4
                        ' servers up to 7. With two Server elements six entries are added. At 8 or more
                        ' nothing is added.
                        For i = dnsIpv4Count To 7
                            ' Padding entries are new CDnsServer objects with no values read from
                            ' the message.
                            dns = New CDnsServer
                            .DNSServerList.Add(dns.Copy)
                        Next
                    End With

                    'Reload xml and set CIpsecPolicy
                    xd.LoadXml(xmlMessage)
                    ' This requires Ipsec and IpsecPolicy to exist after deserialization. If
                    ' either is Nothing, the exception is caught and False is returned after the
                    ' DNS changes have already been made.
                    With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy

                        ' Each of these lookups needs its element to be present. If one is
                        ' missing, the NullReferenceException leads to False, and the properties
                        ' assigned before it keep their new values. InnerText joins all the text
                        ' under the first matching element.
                        .Cookie = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                        .DefaultAction = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                        .IpsecSettingPassedIcmp = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                        .IpsecSettingPassedIcmpV6 = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText

                        ' These four values go into the VerificationStrength object. It must
                        ' already exist, which is checked the same way as IpsecPolicy.
                        .VerificationStrength.ExpirationDate = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                        .VerificationStrength.KeyDirections = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                        .VerificationStrength.Chain = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                        .VerificationStrength.LapseConfirmation = xd.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                    End With
                    ' True is returned only after the DNS lists are rebuilt and all eight IPsec
                    ' values have been assigned.
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Every failure inside the Try ends here. The caller gets False with no exception
                ' detail and may find TcpipGeneral partly updated.
                Return False
            Finally
                ' Clearing these locals has no effect outside the function. It runs on every exit
                ' path, including the returns inside the Try.
                sAux = Nothing
                snmpDate = Nothing
                dns = Nothing
            End Try
        End Function


        ''' <summary>
        '''  TcpSocket情報をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">デバイス情報を表すXMLメッセージ</param>
        ''' <param name="MessageNamespace">デバイス情報から設定値一覧を取得する</param>
        ''' <param name="DeviceNetworkSetting">デバイス情報から設定値一覧を取得する</param>
        ''' <returns>成功：True、失敗：False</returns>
        Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                   As Boolean

            ' Same steps as the Http reader, for the TcpSocket section. Unlike TcpipGeneral, this
            ' reader does not catch exceptions.
            Dim xd As XmlDocument = New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Only the first TcpSocket element is read. A message without one throws at OuterXml
            ' below instead of returning False.
            Dim node As XmlNode = xd.SelectSingleNode("//TcpSocket")
            Dim s As XmlSerializer = New XmlSerializer( _
                GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CTcpSocket))

            Dim xObj As Object = s.Deserialize(New StringReader(node.OuterXml))

            If xObj IsNot Nothing Then
                ' This replaces the caller's TcpSocket value with the new CTcpSocket.
                DeviceNetworkSetting.TcpSocket = xObj
                Return True
            Else
                Return False
            End If
        End Function


    End Class
End Namespace
