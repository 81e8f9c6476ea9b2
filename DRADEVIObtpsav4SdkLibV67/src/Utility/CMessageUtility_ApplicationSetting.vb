' Turns XML response messages into parts of a caller-supplied device network setting object, with
' one shared function per setting section. Each function parses the whole message into an
' XmlDocument and finds the first element named for its section anywhere in the tree. It
' deserializes that element with XmlSerializer, assigns the result to the matching property of the
' passed object and returns True. The RawPort function rebuilds its port list element by element.
' The TcpipGeneral function also rebuilds the DNS server lists, pads the IPv4 list and copies
' IPsec policy values straight from the message. The functions share no state and can be called in
' any order, and each call replaces only its own section of the passed object.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports System.Xml
Imports System.Xml.Serialization


Namespace Utility

    ''' <summary>解析したXMLデータをアプリケーション設定オブジェクトに変換します。</summary>
    Partial Public Class CMessageUtility

#Region "GetDeviceNetworkSetting Ipp"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Parses the full message once. A string that is not well-formed XML makes LoadXml
            ' throw, and nothing in this function catches it, so the exception reaches the caller.
            Dim xmlDoc As New XmlDocument
            ' With no resolver, external resources the message refers to, such as a DTD, are not
            ' fetched while the document loads.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The descendant path matches the first element named Ipp in document order, at any
            ' depth, and only one in no namespace, because the path has no prefix. If the message
            ' has no such element the result is Nothing and the OuterXml read below throws, so the
            ' element's presence is a precondition.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Ipp")
            ' The serializer sees only the Ipp fragment, so that element's name and children must
            ' match what XmlSerializer expects for CIpp. A mismatch makes Deserialize throw
            ' InvalidOperationException.
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CIpp))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            ' Only a non-null result is stored. When this returns False, the Ipp property of the
            ' passed object keeps its previous value.
            If Not (o Is Nothing) Then
                ' Sets a property on the passed instance, so DeviceNetworkSetting must not be
                ' Nothing. The caller's reference itself is never reassigned.
                DeviceNetworkSetting.Ipp = CType(o, Device.AdminSetting.Network.CIpp)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting Http"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Parsing, lookup and deserialization follow the Ipp function step for step. Only the
            ' element name, the target type and the property differ.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Takes the first Http element in document order. If the message holds several Http
            ' elements, only that first one is used.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Http")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CHttp))

            ' OuterXml includes the Http start and end tags, which the serializer reads as the
            ' root element of the fragment.
            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Replaces the whole Http object. Fields that the fragment lacks get the values a
                ' newly constructed CHttp has, not their earlier values.
                DeviceNetworkSetting.Http = CType(o, Device.AdminSetting.Network.CHttp)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting Ldap"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' A missing Ldap element leaves xmlNode as Nothing, and the next Deserialize line then
            ' throws. RawPort checks for this case and TcpipGeneral catches it, but this function
            ' does neither.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Ldap")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CLdap))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Assigned only after deserialization succeeds, so a throw on the line above
                ' leaves the Ldap property unchanged.
                DeviceNetworkSetting.Ldap = CType(o, Device.AdminSetting.Network.CLdap)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting Lpr"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Matches only elements named exactly Lpr, in no namespace, at any depth.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Lpr")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CLpr))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                DeviceNetworkSetting.Lpr = CType(o, Device.AdminSetting.Network.CLpr)
                ' The whole Lpr section is replaced by the newly deserialized object.
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting MailReceive"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The path matches only elements named exactly MailReceive, so it never picks up a
            ' MailReceiveSmtp element, which has its own function below.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//MailReceive")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CMailReceive))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' On success the MailReceive property holds a new object built only from this
                ' fragment.
                DeviceNetworkSetting.MailReceive = CType(o, Device.AdminSetting.Network.CMailReceive)
                Return True
            Else
                Return False
            End If

        End Function

#End Region

#Region "GetDeviceNetworkSetting MailReceiveSmtp"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Looks for MailReceiveSmtp independently of MailReceive, so either section can be
            ' read without the other.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//MailReceiveSmtp")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CMailReceiveSmtp))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Only the MailReceiveSmtp property changes, and MailReceive is left as it was.
                DeviceNetworkSetting.MailReceiveSmtp = CType(o, Device.AdminSetting.Network.CMailReceiveSmtp)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting MailSend"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The first MailSend element anywhere in the message is used, and any later ones are
            ' ignored.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//MailSend")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CMailSend))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Replaces MailSend as a whole, so nothing from an earlier value survives.
                DeviceNetworkSetting.MailSend = CType(o, Device.AdminSetting.Network.CMailSend)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting NetworkFax"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Picks the first NetworkFax element in document order. Its absence makes the
            ' Deserialize line throw rather than return False.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//NetworkFax")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CNetworkFax))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Stores the result only when deserialization yields an object.
                DeviceNetworkSetting.NetworkFax = CType(o, Device.AdminSetting.Network.CNetworkFax)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting Ntp"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Requires an Ntp element in no namespace somewhere in the message.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Ntp")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CNtp))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' The Ntp property is replaced as a whole by the deserialized fragment.
                DeviceNetworkSetting.Ntp = CType(o, Device.AdminSetting.Network.CNtp)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting OpenApi"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The element is named OpenApi, but the result goes to the OpenApiSetting property as
            ' a COpenAPISetting, so the element, type and property names do not line up one to
            ' one.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//OpenApi")
            ' The OpenApi fragment must fit what XmlSerializer expects as the root for
            ' COpenAPISetting, or Deserialize throws.
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.COpenAPISetting))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                DeviceNetworkSetting.OpenApiSetting = CType(o, Device.AdminSetting.Network.COpenAPISetting)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting RawPort"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' This function checks for its element first. When the message has no RawPort element
            ' it returns False and leaves the existing port list untouched.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//RawPort")
            If xmlNode Is Nothing Then
                Return False
            End If

            ' Every PortInfo element under any RawPort/PortInfoList becomes one list entry, in
            ' document order. The path is absolute, so it searches the whole document, not only
            ' the node found above.
            Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("//RawPort/PortInfoList/PortInfo")
            Dim serializer As XmlSerializer

            ' The list is replaced before any entry is parsed, so RawPort must be non-null on the
            ' passed object. From this point an early False leaves a partly filled list. Example:
            ' with three PortInfo elements where the second deserializes to Nothing, the list ends
            ' with one entry and the function returns False.
            DeviceNetworkSetting.RawPort.PortSettingList = Nothing
            DeviceNetworkSetting.RawPort.PortSettingList = New Device.AdminSetting.Network.Parameter.CPortSettingList()

            Dim portSetting As Device.AdminSetting.Network.Parameter.CPortSetting
            ' With no PortInfo elements the loop never runs, and the function returns True with an
            ' empty list.
            For Each x As XmlNode In xmlNodeList

                portSetting = New Device.AdminSetting.Network.Parameter.CPortSetting
                ' Each fragment's root element is PortInfo, so the serializer must accept PortInfo
                ' as the root for CPortSetting. Otherwise Deserialize throws, and with no Try here
                ' the exception reaches the caller.
                serializer = New XmlSerializer(GetType(Device.AdminSetting.Network.Parameter.CPortSetting))
                Dim o As Object = serializer.Deserialize(New StringReader(x.OuterXml))

                If Not (o Is Nothing) Then
                    portSetting = CType(o, Device.AdminSetting.Network.Parameter.CPortSetting)
                Else
                    Return False
                End If

                ' Entries are appended in the order their PortInfo elements appear in the message.
                DeviceNetworkSetting.RawPort.PortSettingList.Add(portSetting)

            Next

            ' True means every PortInfo element found was turned into an entry.
            Return True

        End Function

#End Region

#Region "GetDeviceNetworkSetting Slp"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Matches the first Slp element at any depth, and the element must exist for the next
            ' steps to run.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Slp")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CSlp))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Replaces the Slp section with the new object and leaves the rest of the setting
                ' as it was.
                DeviceNetworkSetting.Slp = CType(o, Device.AdminSetting.Network.CSlp)
                Return True
            Else
                Return False
            End If

        End Function

#End Region

#Region "GetDeviceNetworkSetting Smime"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The element is named Smime, while the type is CSmimeSetting, so the serializer's
            ' expected root for that type must be Smime for this to succeed.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Smime")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CSmimeSetting))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Only the Smime property of the passed object is changed.
                DeviceNetworkSetting.Smime = CType(o, Device.AdminSetting.Network.CSmimeSetting)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting Snmp"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_Snmp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Reads the first Snmp element in document order, and a missing one ends in an
            ' exception from the Deserialize line.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Snmp")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CSnmp))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' The Snmp property is assigned only when Deserialize returns an object.
                DeviceNetworkSetting.Snmp = CType(o, Device.AdminSetting.Network.CSnmp)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


#Region "GetDeviceNetworkSetting TcpipGeneral"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_TcpipGeneral(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Most of this function runs inside Try, so a missing element or a fragment the
            ' serializer rejects gives False. The LoadXml call sits outside the Try, so malformed
            ' XML still throws to the caller.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' i is shared by both DNS loops and the padding loop below. The IPv6 loop goes on
            ' from where the IPv4 loop stopped.
            Dim i As Integer = 0

            Dim dhi As New Device.AdminSetting.Network.Parameter.CDiffieHellmanInfo
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' If no TcpipGeneral element exists this is Nothing, and the OuterXml read inside the
            ' Try throws and ends in False.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//TcpipGeneral")
            Dim xmlNodeList As XmlNodeList
            Dim dnsServer As Device.AdminSetting.Network.Parameter.CDnsServer
            Dim serializer As XmlSerializer
            Dim o As Object
            Try
                serializer = New XmlSerializer(GetType(Device.AdminSetting.Network.CTcpipGeneral))
                o = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
                If Not (o Is Nothing) Then
                    ' The deserialized object replaces TcpipGeneral first, and the DNS and IPsec
                    ' steps below then overwrite parts of it with direct lookups. If a later step
                    ' throws, the caller's object keeps this new TcpipGeneral with those steps
                    ' only partly applied, even though False is returned.
                    DeviceNetworkSetting.TcpipGeneral = CType(o, Device.AdminSetting.Network.CTcpipGeneral)
                    'DNS情報を設定
                    With DeviceNetworkSetting.TcpipGeneral.Dns
                        ' This absolute path collects Server elements under any
                        ' TcpipGeneral/Dns/ServerList in the document, not only those inside the
                        ' node deserialized above.
                        xmlNodeList = xmlDoc.SelectNodes("//TcpipGeneral/Dns/ServerList/Server")

                        ' Replaces the list instead of clearing it, so entries from the serializer
                        ' or from an earlier call are dropped. This step needs Dns to be non-null,
                        ' or the exception is caught and the function returns False.
                        .DNSServerList = Nothing
                        .DNSServerList = New Device.AdminSetting.Network.Parameter.CDNSServerList()
                        'IpV4
                        For Each x As XmlNode In xmlNodeList

                            dnsServer = New Device.AdminSetting.Network.Parameter.CDnsServer
                            ' The paths are relative, so they read only the children of this Server.
                            dnsServer.Index = isNullStr(x.SelectSingleNode("Index/text()", nsmgr))
                            dnsServer.IpAddress = isNullStr(x.SelectSingleNode("IpAddress/text()", nsmgr))
                            ' A Server with an empty Priority element has no text node either, so
                            ' in both cases Priority keeps the value that a new CDnsServer starts
                            ' with.
                            If x.SelectSingleNode("Priority/text()", nsmgr) Is Nothing Then
                                'Priorityが送られてこない場合があるのでその場合は何もしない
                            Else
                                dnsServer.Priority = isNullStr(x.SelectSingleNode("Priority/text()", nsmgr))
                            End If
                            .DNSServerList.Add(dnsServer.Copy)
                            i += 1
                        Next

                        'IpV6
                        .DNSIpv6ServerList = Nothing
                        .DNSIpv6ServerList = New Device.AdminSetting.Network.Parameter.CDNSIpv6ServerList()


                        ' IPv6 servers go into their own list, which is never padded. With no
                        ' Ipv6ServerList/Server elements this list stays empty.
                        For Each x As XmlNode In xmlDoc.SelectNodes("//TcpipGeneral/Dns/Ipv6ServerList/Server")
                            dnsServer = New Device.AdminSetting.Network.Parameter.CDnsServer
                            dnsServer.Index = isNullStr(x.SelectSingleNode("Index/text()", nsmgr))
                            dnsServer.IpAddress = isNullStr(x.SelectSingleNode("IpAddress/text()", nsmgr))
                            If x.SelectSingleNode("Priority/text()", nsmgr) Is Nothing Then
                                'Priorityが送られてこない場合があるのでその場合は何もしない
                            Else
                                dnsServer.Priority = isNullStr(x.SelectSingleNode("Priority/text()", nsmgr))
                            End If

                            .DNSIpv6ServerList.Add(dnsServer.Copy)
                        Next

                        ' Resets i from the actual list size, so the padding depends only on how
                        ' many IPv4 entries were added, whatever i held before.
                        i = .DNSServerList.Count
                        ' Pads DNSServerList with empty entries until i reaches 8. Example: with 2
                        ' Server elements, i starts at 2, so entries are added for i = 2 to 7,
                        ' giving 8 in DNSServerList. With 8 or more Server elements, nothing is
                        ' added.
                        Do While i <= 7
                            ' Padding entries are new CDnsServer objects whose Index, IpAddress
                            ' and Priority are not set here.
                            dnsServer = New Device.AdminSetting.Network.Parameter.CDnsServer()
                            .DNSServerList.Add(dnsServer.Copy)
                            i += 1
                        Loop
                    End With
                    xmlDoc.LoadXml(xmlMessage)

                    ' These reads take InnerText from absolute paths. If any of the eight elements
                    ' is missing, SelectSingleNode returns Nothing, the property read throws, and
                    ' the Catch turns that into False after the DNS lists have already been
                    ' rebuilt.
                    With DeviceNetworkSetting.TcpipGeneral.Ipsec.IpsecPolicy
                        '2010Q2期追加分(仕様変更対応) -------- start
                        .Cookie = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/Cookie").InnerText
                        .DefaultAction = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/DefaultAction").InnerText
                        .IpsecSettingPassedIcmp = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmp").InnerText
                        .IpsecSettingPassedIcmpV6 = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/IpsecSettingPassedIcmpV6").InnerText

                        ' VerificationStrength must be non-null on IpsecPolicy, or this assignment
                        ' throws and the function returns False.
                        .VerificationStrength.ExpirationDate = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/ExpirationDate").InnerText
                        .VerificationStrength.KeyDirections = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/KeyDirections").InnerText
                        .VerificationStrength.Chain = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/Chain").InnerText
                        .VerificationStrength.LapseConfirmation = xmlDoc.SelectSingleNode("//TcpipGeneral/Ipsec/IpsecPolicy/VerificationStrength/LapseConfirmation").InnerText
                        '2010Q2期追加分(仕様変更対応) -------- end
                    End With

                    ' True is returned only after deserialization, both DNS lists and all eight
                    ' IPsec values have been applied without an exception.
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' Every exception type is caught here, so callers get the same False for a missing
                ' element as for a serializer error.
                Return False
            Finally
                ' Runs on every exit, including the Return statements. It clears only local
                ' references and leaves DeviceNetworkSetting as it stands.
                serializer = Nothing
                o = Nothing
                dnsServer = Nothing
            End Try

        End Function

#End Region


#Region "GetDeviceNetworkSetting TcpSocket"

        ''' <summary>解析したXMLデータをデバイスネットワーク設定オブジェクトに変換します。</summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定オブジェクト</param>
        ''' <returns>処理結果 [true:成功 /false:失敗]</returns>
        Public Shared Function SetDeviceNetworkSetting_TcpSocket(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' Uses the same parse, lookup and deserialize sequence as the other single-section
            ' functions, with no Try.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Requires a TcpSocket element in no namespace, and the first one in document order is
            ' used.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//TcpSocket")
            Dim serializer As New XmlSerializer(GetType(Device.AdminSetting.Network.CTcpSocket))

            Dim o As Object = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If Not (o Is Nothing) Then
                ' Replaces the TcpSocket section, and on False the previous value stays in place.
                DeviceNetworkSetting.TcpSocket = CType(o, Device.AdminSetting.Network.CTcpSocket)
                Return True
            Else
                Return False
            End If

        End Function

#End Region


    End Class

End Namespace
