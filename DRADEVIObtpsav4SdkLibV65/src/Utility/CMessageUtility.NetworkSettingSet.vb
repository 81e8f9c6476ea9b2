' Reads an XML device network-settings message into typed objects. Each shared function loads the
' whole message string into an XmlDocument, finds the first element with one fixed name,
' deserializes it with XmlSerializer into the matching Network class, and stores the result in one
' property of the caller's CDeviceNetworkSetting. The functions share no state and each parses the
' string again, so a caller can run any of them in any order on the same message and settings
' object. RawPort and TcpipGeneral work differently: RawPort builds its port list one element at a
' time, and TcpipGeneral rebuilds the DNS server lists by hand, pads the IPv4 list to eight
' entries and copies IPsec policy values one text node at a time. Only TcpipGeneral catches
' exceptions; in the other functions, parse and deserialization errors reach the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network

Namespace Utility
    Partial Public Class CMessageUtility

#Region "International_V51"
        ''' <summary>XMLメッセージを元にIppオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            ' Setting XmlResolver to Nothing stops LoadXml from resolving external DTDs or
            ' entities named in the message, so parsing reads only the given string.
            oDoc.XmlResolver = Nothing
            ' LoadXml raises XmlException on malformed text or an empty string, and this function
            ' has no handler, so that exception reaches the caller instead of becoming False.
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' The XPath //Ipp has no prefix, so it matches only an Ipp element in no namespace,
            ' anywhere in the tree, and the first one in document order is used. When there is
            ' none, SearchNode is Nothing and reading OuterXml below raises NullReferenceException
            ' to the caller.
            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Ipp")

            ' A new XmlSerializer for CIpp is built on every call; it maps the element's child
            ' elements onto CIpp's public members.
            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CIpp))
            ' Only the Ipp subtree is handed to the serializer, as its own XML text through
            ' OuterXml, so that element becomes the root the serializer must accept for CIpp; a
            ' root it does not accept makes Deserialize raise InvalidOperationException rather
            ' than return Nothing.
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                ' The new CIpp replaces whatever Ipp held before. DeviceNetworkSetting must
                ' already refer to an object, because only its property is set and the ByRef
                ' reference itself is never reassigned.
                DeviceNetworkSetting.Ipp = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CIpp)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にHttpオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            ' Each Set function parses the whole message again, so calling several of them on one
            ' message costs one full parse per call.
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' The lookup works as in the Ipp function, taking the first Http element in no
            ' namespace; a message without one fails when OuterXml is read below.
            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Http")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CHttp))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                ' Only Http changes; the other sections of the settings object keep their values,
                ' which is why the separate Set functions can be combined on one object.
                DeviceNetworkSetting.Http = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CHttp)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にLdapオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Ldap")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CLdap))
            ' False is returned only when Deserialize yields Nothing; malformed XML, a missing
            ' element or an unaccepted root all surface as exceptions instead.
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                ' The deserialized CLdap is stored as a whole, so any Ldap member missing from the
                ' element takes whatever default CLdap gives it, not the value held before.
                DeviceNetworkSetting.Ldap = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CLdap)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にLprオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' The first Lpr element in document order is used; any further Lpr elements in the
            ' message are ignored.
            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Lpr")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CLpr))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.Lpr = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CLpr)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にMailReceiveオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' //MailReceive matches only elements named exactly MailReceive, so a MailReceiveSmtp
            ' element is never picked up here; that one has its own function below.
            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//MailReceive")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CMailReceive))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.MailReceive = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CMailReceive)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にMailReceiveSmtpオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' The search is for the separate MailReceiveSmtp element, not a child of MailReceive;
            ' because the path starts with //, it is found wherever it sits in the tree.
            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//MailReceiveSmtp")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CMailReceiveSmtp))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.MailReceiveSmtp = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CMailReceiveSmtp)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にMailSendオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//MailSend")

            ' The MailSend subtree maps to CMailSend in the same way the other sections map to
            ' their classes.
            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CMailSend))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.MailSend = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CMailSend)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にNetworkFaxオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//NetworkFax")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CNetworkFax))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                ' Only NetworkFax is replaced, and only on success; when an exception is raised
                ' earlier, the property keeps its previous value.
                DeviceNetworkSetting.NetworkFax = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CNetworkFax)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にNtpオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Ntp")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CNtp))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                ' The deserialized CNtp replaces the whole Ntp object held before.
                DeviceNetworkSetting.Ntp = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CNtp)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にOpenApiオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' The element searched for is OpenApi, while the target type is COpenAPISetting and
            ' the property is OpenApiSetting, so renaming any one of these three means checking
            ' the other two.
            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//OpenApi")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.COpenAPISetting))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.OpenApiSetting = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.COpenAPISetting)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にRawPortオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim ResultMessage As Object
            Dim PortSetting As DataObjectV65.Device.AdminSetting.Network.Parameter.CPortSetting

            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("m", MessageNamespace)

            ' Unlike the other lookups, a missing RawPort element is checked here and returns
            ' False before the port list is touched, so the existing list is kept.
            Dim searchNode As Xml.XmlNode = _
                xmlDoc.SelectSingleNode("//RawPort")

            If searchNode Is Nothing Then
                Return False
            End If

            ' This path starts from the document root with //, not from searchNode, so PortInfo
            ' entries under every RawPort element in the message are gathered, in document order.
            Dim innerNodeList As Xml.XmlNodeList = _
                xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")

            Dim innerNode As Xml.XmlNode
            DeviceNetworkSetting.RawPort.PortSettingList = Nothing
            ' The old list is dropped and an empty one put in its place before the loop. A message
            ' whose PortInfoList holds no PortInfo ends with an empty list and returns True.
            ' DeviceNetworkSetting.RawPort must already exist.
            DeviceNetworkSetting.RawPort.PortSettingList = New DataObjectV65.Device.AdminSetting.Network.Parameter.CPortSettingList()

            For Each innerNode In innerNodeList
                PortSetting = New DataObjectV65.Device.AdminSetting.Network.Parameter.CPortSetting()

                ' A serializer is built for each PortInfo element, and each element's OuterXml is
                ' deserialized on its own as one CPortSetting, so the PortInfo element is the root
                ' it must accept.
                Dim resultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.Parameter.CPortSetting))
                ResultMessage = resultObject.Deserialize(New System.IO.StringReader(innerNode.OuterXml))

                If Not ResultMessage Is Nothing Then
                    PortSetting = ResultMessage
                Else
                    ' Returning here leaves the list holding the entries added before this
                    ' element, so a False result can come with a partly filled list.
                    Return False
                End If

                ' Entries keep document order: with two PortInfo elements, the list ends with
                ' those two settings in the order they appear.
                DeviceNetworkSetting.RawPort.PortSettingList.Add(PortSetting)
            Next

            Return True

        End Function
        ''' <summary>XMLメッセージを元にSlpオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Slp")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CSlp))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.Slp = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CSlp)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>
        ''' Smimeのデータ解析
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Smime")

            ' The Smime element is read into CSmimeSetting and stored in the Smime property.
            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CSmimeSetting))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.Smime = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CSmimeSetting)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にSnmpオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//Snmp")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CSnmp))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                DeviceNetworkSetting.Snmp = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CSnmp)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>XMLメッセージを元にTcpipGeneralオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String _
                                                                                    , ByVal MessageNamespace As String _
                                                                                    , ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting _
                                                                                    ) As Boolean
            ' Index is reused: it counts the IPv4 DNS servers in the first loop and then drives
            ' the padding loop.
            Dim Index As Integer = 0
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object = Nothing
            Dim DNSServer As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDnsServer
            Dim listDiffieHellmanInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo()
            Dim oDoc As New System.Xml.XmlDocument()
            oDoc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so a malformed message raises XmlException to the
            ' caller rather than returning False.
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            ' Here a missing TcpipGeneral element makes SearchNode.OuterXml raise inside the Try,
            ' and the Catch turns that into False.
            Dim SearchNode As System.Xml.XmlNode = oDoc.SelectSingleNode("//TcpipGeneral")

            Try
                ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CTcpipGeneral))
                ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

                If Not ResultMessage Is Nothing Then
                    ' The deserialized object is stored first, and later steps change its Dns and
                    ' Ipsec members in place. If any later step raises, the method returns False
                    ' with TcpipGeneral already replaced and possibly only partly rebuilt.
                    DeviceNetworkSetting.TcpipGeneral = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CTcpipGeneral)

                    ' Dns must be non-Nothing after deserialization; otherwise entering the With
                    ' block raises and the method returns False.
                    With DeviceNetworkSetting.TcpipGeneral.Dns
                        ' The Server nodes are selected from the document root, so servers under
                        ' every TcpipGeneral/Dns/ServerList in the message are gathered, not only
                        ' those of the element deserialized above.
                        Dim DNSNodeList As System.Xml.XmlNodeList = oDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                        '■DNSサーバーリスト
                        .DNSServerList = Nothing
                        ' Whatever list the serializer produced for DNSServerList is thrown away
                        ' and rebuilt from the Server nodes read by hand below.
                        .DNSServerList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDNSServerList

                        For Each Node As Xml.XmlNode In DNSNodeList

                            DNSServer = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDnsServer

                            ' The paths are relative, so they read only the children of this Server.
                            DNSServer.Index = isNullStr(Node.SelectSingleNode("Index/text()", oNsmgr))
                            ' Index and IpAddress are read through isNullStr whether or not the
                            ' child element exists; only Priority is guarded.
                            DNSServer.IpAddress = isNullStr(Node.SelectSingleNode("IpAddress/text()", oNsmgr))
                            ' Priority is optional. When this Server has no Priority text, the server keeps the
                            ' Priority of a new CDnsServer.
                            If Not Node.SelectSingleNode("Priority/text()", oNsmgr) Is Nothing Then
                                DNSServer.Priority = isNullStr(Node.SelectSingleNode("Priority/text()", oNsmgr))
                            End If

                            .DNSServerList.Add(DNSServer.Copy)
                            ' Index rises once per Server node, so after the loop it equals the
                            ' number of IPv4 servers read.
                            Index = Index + 1
                        Next
                        ' dnsIpv4Count keeps that count because Index is reused as the padding
                        ' loop's counter.
                        Dim dnsIpv4Count As Integer = Index

                        '■DNSIpv6サーバーリスト
                        .DNSIpv6ServerList = Nothing
                        ' The IPv6 list is rebuilt the same way but is never padded, so it holds
                        ' exactly as many entries as there are Ipv6ServerList/Server nodes,
                        ' possibly none.
                        .DNSIpv6ServerList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList

                        'DNSServerListと合わせてる
                        For Each Node As Xml.XmlNode In oDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")

                            DNSServer = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDnsServer

                            DNSServer.Index = isNullStr(Node.SelectSingleNode("Index/text()", oNsmgr))
                            DNSServer.IpAddress = isNullStr(Node.SelectSingleNode("IpAddress/text()", oNsmgr))
                            If Not Node.SelectSingleNode("Priority/text()", oNsmgr) Is Nothing Then
                                DNSServer.Priority = isNullStr(Node.SelectSingleNode("Priority/text()", oNsmgr))
                            End If

                            .DNSIpv6ServerList.Add(DNSServer.Copy)
                        Next


                        '■DNSServerは8件にする
                        For Index = dnsIpv4Count To 7
                            ' Default CDnsServer objects pad DNSServerList to eight entries. With
                            ' 3 servers read, the loop runs for 3 through 7 and adds 5. With 8 or
                            ' more, it runs zero times and the list keeps every server read, so it
                            ' can hold more than eight.
                            DNSServer = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CDnsServer
                            .DNSServerList.Add(DNSServer.Copy)
                        Next
                    End With

                    '<Ipsecオブジェクト>
                    oDoc.LoadXml(xmlMessage)

                    ' IpsecPolicy must be non-Nothing after deserialization. Each value below is
                    ' taken from the text of one fixed path, found from the root, and is assigned
                    ' over whatever the serializer set.
                    With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                        '<ポリシーオブジェクト>
                        .Cookie = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                        ' InnerText on a missing element raises NullReferenceException, which is
                        ' caught below as False. All eight policy and verification elements must
                        ' therefore be present for True, and a missing one stops the copy partway,
                        ' with the earlier fields already set.
                        .DefaultAction = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                        .IpsecSettingPassedIcmp = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                        .IpsecSettingPassedIcmpV6 = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText
                        With .VerificationStrength
                            '<検証強度オブジェクト>
                            .ExpirationDate = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                            ' The VerificationStrength values come from its own child elements
                            ' under IpsecPolicy; an element that is present but empty gives an
                            ' empty string, not an error.
                            .KeyDirections = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                            .Chain = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                            .LapseConfirmation = oDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText

                        End With
                    End With

                    ' True means the Dns lists were rebuilt and all eight IPsec values were
                    ' copied.
                    Return True
                Else
                    Return False

                End If
            Catch ex As Exception
                ' Any exception inside the Try, including deserialization errors and missing
                ' nodes, becomes False and the exception itself is discarded, so the caller gets
                ' no detail about the cause.
                Return False
            Finally
                ' The Finally block clears locals after the return value is fixed, so it does not
                ' change what the caller receives.
                ResultObject = Nothing
                ResultMessage = Nothing
                DNSServer = Nothing
            End Try

        End Function
        ''' <summary>XMLメッセージを元にTcpSocketオブジェクトにセットする</summary>
        ''' <param name="xmlMessage">[in]XMLメッセージ[String]</param>
        ''' <param name="MessageNamespace">[in]メッセージネームスペース[String]</param>
        ''' <param name="DeviceNetworkSetting">[out]CDeviceNetworkSettingオブジェクト</param>
        ''' <returns>[True]メッセージ解析成功、[False]メッセージ解析失敗[Boolean]</returns>
        Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim Index As Integer
            Dim ResultObject As System.Xml.Serialization.XmlSerializer
            Dim ResultMessage As Object

            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(xmlMessage)

            Dim oNsmgr As New System.Xml.XmlNamespaceManager(oDoc.NameTable)
            oNsmgr.AddNamespace("m", MessageNamespace)

            Dim SearchNode As System.Xml.XmlNode = _
                oDoc.SelectSingleNode("//TcpSocket")

            ResultObject = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CTcpSocket))
            ResultMessage = ResultObject.Deserialize(New System.IO.StringReader(SearchNode.OuterXml))

            If Not ResultMessage Is Nothing Then
                ' The deserialized CTcpSocket replaces the whole TcpSocket object, and only this
                ' property of the settings object changes.
                DeviceNetworkSetting.TcpSocket = CType(ResultMessage, DataObjectV65.Device.AdminSetting.Network.CTcpSocket)
                Return True
            Else
                Return False
            End If

        End Function
#End Region


    End Class
End Namespace
