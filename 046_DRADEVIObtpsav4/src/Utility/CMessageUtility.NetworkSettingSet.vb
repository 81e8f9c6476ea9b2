' Reads a device's network and system settings out of XML message strings and writes them into a
' CDeviceNetworkSetting that the caller passes by reference, with one shared function per feature.
' Each function parses the whole message into a fresh XmlDocument with external resolution turned
' off and takes the first element with its feature name found anywhere in the document. WebDav
' values, and the address entries of IP filtering, are then copied field by field. The other
' features hand the element's markup to an XmlSerializer and store the resulting object in place
' of the old one, and RawPort does this one port entry at a time. The functions use no shared
' state and can be called in any order; each returns True once its part has been stored and False
' on the missing-element, empty-result or exception cases it checks.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.XPath
Imports System.IO

Imports DRADEVIO.bt.psa.v2

Namespace Utility

    Partial Public Class CMessageUtility

#Region "機能 : ネットワーク・システム設定データを取得する"

        ''' <summary>
        ''' WebDavSetting<br/>
        ''' 　WebDav設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' The caller's DeviceNetworkSetting must already hold WebDav, WebDav.Proxy and
            ' WebDav.VerificationStrength objects, because every assignment below writes into
            ' those members rather than creating them.
            Dim xmlDoc As New System.Xml.XmlDocument()
            ' With no resolver, LoadXml does not fetch external DTDs or entities the message
            ' refers to. A message that is not well-formed makes LoadXml throw here, before the
            ' Try block, so that case reaches the caller as an exception instead of a False
            ' result.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            Try
                ' An unprefixed name in an XPath 1.0 query matches only an element in no
                ' namespace, so a WebDavSetting element inside a default namespace is not found
                ' and the method returns False. When several WebDavSetting elements exist, only
                ' the first in document order is read.
                sel = xmlDoc.SelectSingleNode("//WebDavSetting")
                '選択したノードが存在しない時は抜ける
                If sel Is Nothing Then
                    Return False
                End If

                ' Enable, CertificationCharSet and TimeOut are always assigned. The Proxy,
                ' ChunkSend and VerificationStrength values below are overwritten only when their
                ' element is present, so absent ones keep whatever the object held before. Every
                ' .// path searches at any depth below WebDavSetting, and the first match in
                ' document order wins.
                DeviceNetworkSetting.WebDav.Enable = sel.SelectSingleNode(".//Enable/text()").Value

                ' isNullStr receives the text node itself, which SelectSingleNode gives as Nothing
                ' when the element is missing or has no text.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(sel.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(sel.SelectSingleNode(".//TimeOut/text()"))

                ' For Password and PasswordEnable the guard tests the text node, so an empty
                ' element such as <Password/> leaves the stored value unchanged. For PortNo and
                ' the later fields the guard tests the element, so an empty element still triggers
                ' an assignment, with a Nothing text node handed to isNullStr.
                If (sel.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(sel.SelectSingleNode(".//Proxy/Password/text()"))
                End If

                If (sel.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(sel.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If

                If (sel.SelectSingleNode(".//Proxy/PortNo") IsNot Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(sel.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If

                If (Not sel.SelectSingleNode(".//Proxy/ServerAddress") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(sel.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If

                If (Not sel.SelectSingleNode(".//Proxy/UserName") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(sel.SelectSingleNode(".//Proxy/UserName/text()"))
                End If

                ' ChunkSend is looked up anywhere under WebDavSetting, so a ChunkSend nested
                ' inside Proxy or another child would also be picked up if it came first.
                If (Not sel.SelectSingleNode(".//ChunkSend") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(sel.SelectSingleNode(".//ChunkSend/text()"))
                End If

                ' The VerificationStrength block copies five certificate-check values with the
                ' same element-guarded pattern. Each field walks the subtree twice, once for the
                ' guard and once for the text.
                If (Not sel.SelectSingleNode(".//VerificationStrength/ExpirationDate") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(sel.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
                End If

                If (Not sel.SelectSingleNode(".//VerificationStrength/CN") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(sel.SelectSingleNode(".//VerificationStrength/CN/text()"))
                End If

                If (Not sel.SelectSingleNode(".//VerificationStrength/KeyDirections") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(sel.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
                End If

                If (Not sel.SelectSingleNode(".//VerificationStrength/Chain") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(sel.SelectSingleNode(".//VerificationStrength/Chain/text()"))
                End If

                If (Not sel.SelectSingleNode(".//VerificationStrength/LapseConfirmation") Is Nothing) Then
                    DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(sel.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
                End If

                ' Reached only when every lookup and assignment succeeded. True does not tell the
                ' caller which optional fields were present in the message.
                Return True
            Catch ex As Exception
                ' Any exception after the node was found ends the copy early. Values assigned
                ' before it stay in the object, and the caller only sees False.
                sel = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Bonjour<br/>
        ''' 　Bonjour設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Every deserializing setter below follows this shape: parse the message, find the
            ' first feature element, deserialize its markup, and on success replace the whole
            ' sub-object on DeviceNetworkSetting.
            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' Only the first Bonjour element in document order is used; any later ones are
            ' ignored.
            sel = xmlDoc.SelectSingleNode("//Bonjour")

            Dim deSerial As Object
            ' A serializer is built on each call for the CBonjour type. The element's name and
            ' content must fit that type's XML mapping, because Deserialize raises an exception on
            ' a mismatch and there is no Try block in this function to turn that into False.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CBonjour))
            ' OuterXml re-serialises the element with all its children, so the serializer reads a
            ' standalone document whose root is the Bonjour element and sees nothing outside it.
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' The new object replaces DeviceNetworkSetting.Bonjour wholesale. Settings the
                ' message omits take the new instance's defaults rather than keeping the previous
                ' values.
                DeviceNetworkSetting.Bonjour = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CBonjour)
                Return True
            End If

            ' On this path the previous Bonjour object is left in place.
            Return False
        End Function

        ''' <summary>
        ''' IPFiltering
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            ' A second document is reused to hold one AddressRange element at a time, so the //
            ' queries in the loop can only match inside the current entry and never in a
            ' neighbouring one.
            Dim xmlDocAddressList As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDocAddressList.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//Filtering")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering))
            ' This first pass fills the whole IPFiltering object from the serializer, including
            ' PacketFiltering and its AddressRangeList. The loop below then rewrites each address
            ' entry by position from the raw XML.
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                DeviceNetworkSetting.IPFiltering = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering)
            Else
                ' Without an object the function stops before the address loop, and the previous
                ' IPFiltering stays in place.
                Return False
            End If

            ' _index counts AddressRange elements in document order and serves as the zero-based
            ' position in AddressRangeList.
            Dim _index As Int32 = 0
            Dim xne As XmlNodeList
            Dim addN As XmlNode
            ' This absolute path matches entries under every Filtering element in the document,
            ' not only the first one that was deserialized above.
            xne = xmlDoc.SelectNodes("//Filtering/PacketFiltering/AddressRangeList/AddressRange")

            For Each addN In xne
                ' LoadXml discards the previous content of the helper document, so each pass sees
                ' only the current entry's markup.
                xmlDocAddressList.LoadXml(addN.OuterXml)

                ' The loop writes into existing list entries and never adds one, so
                ' AddressRangeList must already hold at least as many entries as there are
                ' AddressRange elements.
                With DeviceNetworkSetting.IPFiltering.PacketFiltering

                    ' Index is written as a one-based string: the third AddressRange has _index 2
                    ' and gets Index "3".
                    .AddressRangeList(_index).Index = (_index + 1).ToString
                    ' InnerText joins all descendant text, so an empty Enable element yields an
                    ' empty string. The element itself has to be present in the entry for the
                    ' lookup to return a node.
                    .AddressRangeList(_index).Enable = xmlDocAddressList.SelectSingleNode("//Enable").InnerText

                    .AddressRangeList(_index).AddressInOut = xmlDocAddressList.SelectSingleNode("//AddressInOut").InnerText
                    .AddressRangeList(_index).AddressType = xmlDocAddressList.SelectSingleNode("//AddressType").InnerText

                    ' AddressType chooses which address fields are read. Any value other than
                    ' IPv4, IPv6 or Mac reads no address and leaves both the address and EditFlag
                    ' as the deserializer set them.
                    If .AddressRangeList(_index).AddressType = "IPv4" Then

                        ' For IPv4 both ends of the range are copied, but only StartAddress
                        ' decides the flag.
                        .AddressRangeList(_index).IPv4Address.StartAddress = xmlDocAddressList.SelectSingleNode("//IPv4Address/StartAddress").InnerText
                        .AddressRangeList(_index).IPv4Address.EndAddress = xmlDocAddressList.SelectSingleNode("//IPv4Address/EndAddress").InnerText
                        If .AddressRangeList(_index).IPv4Address.StartAddress.Equals(String.Empty) Or .AddressRangeList(_index).IPv4Address.StartAddress.Equals("") Then
                            .AddressRangeList(_index).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                        Else
                            .AddressRangeList(_index).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Changed
                        End If

                    ElseIf .AddressRangeList(_index).AddressType = "IPv6" Then

                        ' An IPv6 entry holds one address string rather than a start and end pair.
                        ' When that string is empty, the entry is marked as empty filter data.
                        .AddressRangeList(_index).IPv6Address = xmlDocAddressList.SelectSingleNode("//IPv6Address").InnerText
                        If .AddressRangeList(_index).IPv6Address.Equals(String.Empty) Or .AddressRangeList(_index).IPv6Address.Equals("") Then
                            .AddressRangeList(_index).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                        Else
                            .AddressRangeList(_index).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Changed
                        End If

                    ElseIf .AddressRangeList(_index).AddressType = "Mac" Then

                        ' A MAC entry is flagged the same way: empty text gives
                        ' EmptyPacketFilterData and any other text gives Changed.
                        .AddressRangeList(_index).MacAddress = xmlDocAddressList.SelectSingleNode("//MacAddress").InnerText
                        If .AddressRangeList(_index).MacAddress.Equals(String.Empty) Or .AddressRangeList(_index).MacAddress.Equals("") Then
                            .AddressRangeList(_index).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                        Else
                            .AddressRangeList(_index).EditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Changed
                        End If

                    End If

                    ' AddressPolicy is copied for every entry, whatever its address type.
                    .AddressRangeList(_index).AddressPolicy = xmlDocAddressList.SelectSingleNode("//AddressPolicy").InnerText

                    ' The counter advances once per element, so list positions stay aligned with
                    ' element order even when the type matched no branch.
                    _index = _index + 1
                End With
            Next

            ' With no AddressRange elements the loop does nothing, and the deserialized list is
            ' kept exactly as it came.
            Return True

        End Function

        ''' <summary>
        ''' FtpClient<br/>
        ''' 　FtpClient設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' The FtpClient element is located by name alone, so its depth in the message does not
            ' matter; the first one found is used.
            sel = xmlDoc.SelectSingleNode("//FtpClient")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CFtpClient))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' A caller that kept a reference to the old FtpClient object keeps seeing the old
                ' values, because the property now points to a new instance.
                DeviceNetworkSetting.FtpClient = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CFtpClient)

                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Ftpd<br/>
        ''' 　Ftpd設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' Ftpd and FtpClient are distinct element names and each setter reads only its own. A
            ' message carrying both needs both calls.
            sel = xmlDoc.SelectSingleNode("//Ftpd")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CFtpd))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                DeviceNetworkSetting.Ftpd = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CFtpd)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Ipp<br/>
        ''' 　Ipp設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' The first Ipp element anywhere in the message is taken, whether or not it sits under
            ' a common settings parent.
            sel = xmlDoc.SelectSingleNode("//Ipp")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CIpp))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' The assignment happens only after LoadXml and Deserialize have both succeeded,
                ' so an exception from either leaves DeviceNetworkSetting.Ipp unchanged.
                DeviceNetworkSetting.Ipp = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CIpp)
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Http<br/>
        ''' 　Http設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' XML names are case-sensitive, so only an element spelled exactly Http is selected.
            sel = xmlDoc.SelectSingleNode("//Http")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CHttp))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                DeviceNetworkSetting.Http = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CHttp)

                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Ldap<br/>
        ''' 　Ldap設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//Ldap")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CLdap))
            ' The serializer builds a complete CLdap object, including any nested children, from
            ' this one element's markup.
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                DeviceNetworkSetting.Ldap = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CLdap)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Lpr<br/>
        ''' 　Lpr設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//Lpr")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CLpr))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' Everything the Lpr element maps to is replaced at once. Values not present in
                ' the message come from the new CLpr instance.
                DeviceNetworkSetting.Lpr = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CLpr)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' MailReceive<br/>
        ''' 　MailReceive設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' A name test matches the whole element name, so //MailReceive does not select
            ' MailReceiveSmtp elements, and the two settings need separate calls.
            sel = xmlDoc.SelectSingleNode("//MailReceive")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CMailReceive))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                DeviceNetworkSetting.MailReceive = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CMailReceive)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' MailReceiveSmtp<br/>
        ''' 　MailReceiveSmtp設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//MailReceiveSmtp")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CMailReceiveSmtp))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' Only the MailReceiveSmtp sub-object is replaced; the MailReceive property set by
                ' the previous function is not touched.
                DeviceNetworkSetting.MailReceiveSmtp = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CMailReceiveSmtp)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' MailSend<br/>
        ''' 　MailSend設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//MailSend")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CMailSend))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' The whole MailSend object is swapped for the deserialized one.
                DeviceNetworkSetting.MailSend = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CMailSend)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' NetworkFax<br/>
        ''' 　NetworkFax設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//NetworkFax")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CNetworkFax))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' Replaces NetworkFax in one step; no field of the old object is merged into the
                ' new one.
                DeviceNetworkSetting.NetworkFax = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CNetworkFax)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Ntp<br/>
        ''' 　Ntp設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//Ntp")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CNtp))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' Only the first Ntp element in document order reaches the serializer.
                DeviceNetworkSetting.Ntp = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CNtp)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' OpenApi<br/>
        ''' 　OpenApi設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' The element searched for is OpenApi, while the type is COpenAPISetting and the
            ' property written is OpenApiSetting. A rename on either side has to be matched on the
            ' other.
            sel = xmlDoc.SelectSingleNode("//OpenApi")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.COpenAPISetting))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                DeviceNetworkSetting.OpenApiSetting = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.COpenAPISetting)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' RawPort<br/>
        ''' 　RawPort設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            sel = xmlDoc.SelectSingleNode("//RawPort")

            ' Unlike most setters here, a message without RawPort returns False before anything is
            ' changed.
            If (sel Is Nothing) Then
                Return False
            End If

            Dim addN As XmlNode
            Dim _NodeNum As XmlNodeList
            Dim _tmpPortSetting As Object

            ' Port entries are gathered from every RawPort/PortInfoList in the document, in
            ' document order.
            _NodeNum = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")

            ' The old list is discarded and a fresh empty one is created, so from here on the port
            ' list reflects only the message; the rest of the RawPort object is not touched.
            ' RawPort itself must already exist on the caller's object.
            DeviceNetworkSetting.RawPort.PortSettingList = Nothing
            DeviceNetworkSetting.RawPort.PortSettingList = New v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CPortSettingList

            For Each addN In _NodeNum
                Dim _tmpPort As v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CPortSetting
                ' This default instance is replaced by the deserialized object on success, so a
                ' constructed default is never added to the list.
                _tmpPort = New v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CPortSetting

                ' A serializer is built for each PortInfo element, and each element's markup must
                ' fit the CPortSetting XML mapping.
                Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CPortSetting))
                _tmpPortSetting = serializer.Deserialize(New StringReader(addN.OuterXml))

                If Not _tmpPortSetting Is Nothing Then
                    _tmpPort = CType(_tmpPortSetting, v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CPortSetting)
                Else
                    ' Returning here leaves the list holding the ports already added. With three
                    ' PortInfo elements and no object for the second, the list ends with one
                    ' entry.
                    Return False
                End If

                ' Ports are appended in the order their elements appear.
                DeviceNetworkSetting.RawPort.PortSettingList.Add(_tmpPort)

            Next

            ' With no PortInfo elements the result is True and the port list is empty.
            Return True

        End Function

        ''' <summary>
        ''' Slp<br/>
        ''' 　Slp設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' The first Slp element found anywhere in the message is the one that is used.
            sel = xmlDoc.SelectSingleNode("//Slp")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CSlp))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' The whole Slp object is replaced by the new instance.
                DeviceNetworkSetting.Slp = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CSlp)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Smime<br/>
        ''' 　Smime設定を含んだXML文字列からデータを取得する<br/>
        ''' </summary>
        ''' <param name="xmlMessage">XMLデータ 型:String</param>
        ''' <param name="MessageNamespace">名前空間 型:String</param>
        ''' <param name="DeviceNetworkSetting">CDeviceSetting 型:ByRef</param>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument()
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlDocNsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlDocNsMgr.AddNamespace("m", MessageNamespace)

            Dim sel As System.Xml.XmlNode
            ' The element Smime is deserialized as CSmimeSetting and stored in the Smime property.
            sel = xmlDoc.SelectSingleNode("//Smime")

            Dim deSerial As Object
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(v4.DataObjectV69.Device.AdminSetting.Network.CSmimeSetting))
            deSerial = serializer.Deserialize(New StringReader(sel.OuterXml))

            If Not deSerial Is Nothing Then
                ' As in the other setters, settings missing from this element take the new
                ' object's defaults.
                DeviceNetworkSetting.Smime = CType(deSerial, v4.DataObjectV69.Device.AdminSetting.Network.CSmimeSetting)
                Return True
            End If

            Return False

        End Function


#End Region


    End Class

End Namespace
