' Converts device network-setting XML messages into parts of a CDeviceNetworkSetting, with one
' shared function per protocol or feature. Each function parses the whole message again on its
' own, so the functions can be called in any order and none depends on another. WebDAV values are
' copied field by field from the first WebDavSetting element, and any exception during that copy
' becomes a False result. Most other sections locate their element by name anywhere in the message
' and hand its markup to an XmlSerializer, which replaces the whole section object. Filtering then
' revisits each AddressRange to number it and flag it, and RawPort rebuilds its port list from
' PortInfo entries; Option Strict Off is what lets the Object returned by Deserialize be assigned
' directly to the typed properties.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613


Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' WebDavの設定を設定する。
    ''' </summary>
    ''' <param name="xmlMessage">WebDav情報を編集する電文。</param>
    ''' <param name="MessageNamespace">電文の各バージョン。</param>
    ''' <param name="DeviceNetworkSetting">対象の各バージョン電文を解釈して格納する為のDeviceNetworkSetting。</param>
    ''' <returns>WebDav情報を編集する場合はTrue。</returns>
    Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager
        Dim node As Xml.XmlNode

        ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
        ' refers to.
        Document.XmlResolver = Nothing
        ' LoadXml runs before the Try, so a malformed message raises XmlException to the caller
        ' rather than producing False.
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Try
            ' An unprefixed XPath 1.0 name matches only elements in no namespace. The // step
            ' takes the first WebDavSetting in document order at any depth. When none matches, the
            ' function returns False before any field of the setting is touched.
            node = Document.SelectSingleNode("//WebDavSetting")
            If node Is Nothing = True Then
                Return False
            End If

            ' This query searches WebDavSetting only. If there is no Enable
            ' text, .Value raises, the Catch returns False, and nothing has been assigned yet.
            DeviceNetworkSetting.WebDav.Enable = node.SelectSingleNode(".//Enable/text()").Value

            'Auth
            DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(node.SelectSingleNode(".//CertificationCharSet/text()"))
            ' CertificationCharSet above and TimeOut here are written without a presence check, so
            ' whatever isNullStr returns for a missing node replaces the stored value; the fields
            ' below are written only when their node is found.
            DeviceNetworkSetting.WebDav.TimeOut = isNullStr(node.SelectSingleNode(".//TimeOut/text()"))

            'Proxy
            If node.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                ' Password and PasswordEnable are guarded on the text node, so an empty Password
                ' element keeps the previous value. WebDav.Proxy must already be an object, or the
                ' Catch returns False after the fields above were changed.
                DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(node.SelectSingleNode(".//Proxy/Password/text()"))
            End If
            If node.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(node.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
            End If
            ' PortNo, ServerAddress and UserName are guarded on the element instead, so an empty
            ' element still passes a Nothing text node into isNullStr and overwrites the stored
            ' value.
            If node.SelectSingleNode(".//Proxy/PortNo") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(node.SelectSingleNode(".//Proxy/PortNo/text()"))
            End If
            If node.SelectSingleNode(".//Proxy/ServerAddress") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(node.SelectSingleNode(".//Proxy/ServerAddress/text()"))
            End If
            If node.SelectSingleNode(".//Proxy/UserName") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(node.SelectSingleNode(".//Proxy/UserName/text()"))
            End If

            'Chunk
            If node.SelectSingleNode(".//ChunkSend") IsNot Nothing Then
                ' Because of the .// step, a ChunkSend at any depth under WebDavSetting matches,
                ' not only a direct child.
                DeviceNetworkSetting.WebDav.ChunkSend = isNullStr(node.SelectSingleNode(".//ChunkSend/text()"))
            End If

            'VerificationStrength
            If node.SelectSingleNode(".//VerificationStrength/ExpirationDate") IsNot Nothing Then
                ' These five fields follow the element-presence rule. WebDav.VerificationStrength
                ' must already exist; if it is Nothing, the first assignment raises, and the Catch
                ' returns False with the earlier fields already written.
                DeviceNetworkSetting.WebDav.VerificationStrength.ExpirationDate = isNullStr(node.SelectSingleNode(".//VerificationStrength/ExpirationDate/text()"))
            End If
            If node.SelectSingleNode(".//VerificationStrength/CN") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.CN = isNullStr(node.SelectSingleNode(".//VerificationStrength/CN/text()"))
            End If
            If node.SelectSingleNode(".//VerificationStrength/KeyDirections") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.KeyDirections = isNullStr(node.SelectSingleNode(".//VerificationStrength/KeyDirections/text()"))
            End If
            If node.SelectSingleNode(".//VerificationStrength/Chain") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.Chain = isNullStr(node.SelectSingleNode(".//VerificationStrength/Chain/text()"))
            End If
            If node.SelectSingleNode(".//VerificationStrength/LapseConfirmation") IsNot Nothing Then
                DeviceNetworkSetting.WebDav.VerificationStrength.LapseConfirmation = isNullStr(node.SelectSingleNode(".//VerificationStrength/LapseConfirmation/text()"))
            End If

            ' True means the section was found and every read succeeded; it does not tell which
            ' optional fields were present.
            Return True

        Catch ex As Exception
            ' Exceptions from the queries, isNullStr or any property setter all arrive here.
            ' Assignments made before the failure are not rolled back, so a False result can leave
            ' WebDav partly updated.
            node = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces DeviceNetworkSetting.Bonjour with a new object deserialized from the first Bonjour
    ''' element. Anything absent from that markup takes the value a freshly constructed CBonjour
    ''' has, not the previous value.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        ' No Try guards this function. If the message has no Bonjour element, targetNode is
        ' Nothing, and reading OuterXml raises NullReferenceException to the caller instead of
        ' returning False.
        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Bonjour")

        ' OuterXml includes the element itself as the root the serializer reads. Its name must
        ' match the root the CBonjour serializer expects, otherwise Deserialize raises
        ' InvalidOperationException.
        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CBonjour))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            ' This Object-to-property assignment compiles only because Option Strict is Off; the
            ' conversion is checked at run time.
            DeviceNetworkSetting.Bonjour = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' Deserializes the first Filtering element into IPFiltering, then walks each packet-filtering
    ''' AddressRange again to give it an index and an edit flag, writing into the entries the
    ''' serializer has just created.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        ' Scratch document reloaded with one AddressRange per iteration, so its absolute //
        ' queries can only see that range's own children, never those of another range.
        Dim DeviceNetworkSettingDocument As New Xml.XmlDocument
        Dim Index As Integer
        Dim [Namespace] As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        [Namespace] = New Xml.XmlNamespaceManager(Document.NameTable)
        [Namespace].AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Filtering")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CIPFiltering))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            ' The whole IPFiltering object is replaced before the loop, so every write below lands
            ' on entries built from this same message.
            DeviceNetworkSetting.IPFiltering = obj
            'PacketFiltering
            Index = 0
            Dim addressRangeNode As Xml.XmlNode
            ' Only AddressRange elements at this exact path are visited, in document order. With
            ' none, IPFiltering stays exactly as deserialized and True is returned.
            Dim addressRangeList As Xml.XmlNodeList = Document.SelectNodes("//Filtering/PacketFiltering/AddressRangeList/AddressRange")

            For Each addressRangeNode In addressRangeList

                'AddressRangeを取得
                DeviceNetworkSettingDocument.LoadXml(addressRangeNode.OuterXml)

                ' Index counts visited nodes from 0 and addresses AddressRangeList by position.
                ' The deserialized list must therefore hold at least as many entries as there are
                ' AddressRange nodes.
                With DeviceNetworkSetting.IPFiltering.PacketFiltering
                    ' The stored index is 1-based text: the first range gets "1", the third gets
                    ' "3".
                    .AddressRangeList(Index).Index = (Index + 1).ToString()
                    ' Enable, AddressInOut, AddressType and AddressPolicy must each exist in every
                    ' range. A missing one makes SelectSingleNode return Nothing and InnerText
                    ' raise, and nothing here catches it.
                    .AddressRangeList(Index).Enable = DeviceNetworkSettingDocument.SelectSingleNode("//Enable").InnerText
                    .AddressRangeList(Index).AddressInOut = DeviceNetworkSettingDocument.SelectSingleNode("//AddressInOut").InnerText

                    .AddressRangeList(Index).AddressType = DeviceNetworkSettingDocument.SelectSingleNode("//AddressType").InnerText
                    ' Only the AddressType values IPv4, IPv6 and Mac copy an address and set
                    ' EditFlag. Any other value leaves those fields as they were.
                    If .AddressRangeList(Index).AddressType = "IPv4" Then
                        .AddressRangeList(Index).IPv4Address.StartAddress = DeviceNetworkSettingDocument.SelectSingleNode("//IPv4Address/StartAddress").InnerText
                        .AddressRangeList(Index).IPv4Address.EndAddress = DeviceNetworkSettingDocument.SelectSingleNode("//IPv4Address/EndAddress").InnerText
                        ' Only the start address decides the flag: an empty StartAddress gives
                        ' Deleted even when EndAddress has text, and any start text gives Changed.
                        If .AddressRangeList(Index).IPv4Address.StartAddress.Equals(String.Empty) = True _
                        Or .AddressRangeList(Index).IPv4Address.StartAddress.Equals("") = True Then
                            .AddressRangeList(Index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .AddressRangeList(Index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Changed
                        End If
                    ElseIf .AddressRangeList(Index).AddressType = "IPv6" Then
                        ' An IPv6 entry holds a single address string. A self-closing IPv6Address
                        ' element has empty InnerText and so marks the entry Deleted.
                        .AddressRangeList(Index).IPv6Address = DeviceNetworkSettingDocument.SelectSingleNode("//IPv6Address").InnerText
                        If .AddressRangeList(Index).IPv6Address.Equals(String.Empty) = True _
                        Or .AddressRangeList(Index).IPv6Address.Equals("") = True Then
                            .AddressRangeList(Index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .AddressRangeList(Index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Changed
                        End If
                    ElseIf .AddressRangeList(Index).AddressType = "Mac" Then
                        ' A MAC entry follows the same rule: empty MacAddress text means Deleted,
                        ' and any text means Changed.
                        .AddressRangeList(Index).MacAddress = DeviceNetworkSettingDocument.SelectSingleNode("//MacAddress").InnerText
                        If .AddressRangeList(Index).MacAddress.Equals(String.Empty) = True _
                        Or .AddressRangeList(Index).MacAddress.Equals("") = True Then
                            .AddressRangeList(Index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .AddressRangeList(Index).EditFlag = Device.Common.CEnumDefine.EEditFlag.Changed
                        End If
                    End If

                    ' AddressPolicy is read for every range, whatever its AddressType.
                    .AddressRangeList(Index).AddressPolicy = DeviceNetworkSettingDocument.SelectSingleNode("//AddressPolicy").InnerText

                    Index += 1
                End With
            Next
            ' True is returned only after every range has been processed. A failure inside the
            ' loop raises rather than returning False.
            Return True
        End If

    End Function

    ''' <summary>
    ''' Follows the same steps as the Bonjour reader, for the first FtpClient element. A missing
    ''' element raises, and a deserialized CFtpClient replaces the FtpClient property as a whole.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//FtpClient")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CFtpClient))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.FtpClient = obj
            Return True
        End If


    End Function

    ''' <summary>
    ''' //Ftpd is an exact name test, so it never matches the FtpClient element handled by the
    ''' function above.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Ftpd")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CFtpd))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Ftpd = obj
            Return True
        End If


    End Function

    ''' <summary>
    ''' When the message contains several Ipp elements, only the first in document order is used and
    ''' the later ones are ignored.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean


        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Ipp")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CIpp))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Ipp = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' A failure before the assignment leaves the existing Http object unchanged. Success stores
    ''' the new CHttp, and none of the old values survive.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Http")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CHttp))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Http = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' The Ldap element is found at any depth in the message; the elements above it are not
    ''' checked.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ldap(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Ldap")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CLdap))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Ldap = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' A Nothing result from Deserialize is the only path to False here. A missing or mismatched
    ''' Lpr element raises instead.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Lpr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Lpr")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CLpr))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Lpr = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' //MailReceive matches only elements named exactly MailReceive, so MailReceiveSmtp elements
    ''' are left to the next function.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceive(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//MailReceive")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CMailReceive))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.MailReceive = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' MailReceiveSmtp is stored in its own property, so this function and the MailReceive one can
    ''' each be called without the other.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailReceiveSmtp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//MailReceiveSmtp")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CMailReceiveSmtp))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.MailReceiveSmtp = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' Replaces MailSend with a new CMailSend built from the first MailSend element's markup alone.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_MailSend(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//MailSend")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CMailSend))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.MailSend = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' NetworkFax follows the same single-element pattern, and the whole section object is replaced
    ''' on success.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_NetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//NetworkFax")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CNetworkFax))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.NetworkFax = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' The first Ntp element is deserialized as CNtp. A message without one raises
    ''' NullReferenceException here.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Ntp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Ntp")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CNtp))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Ntp = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' The OpenApi element is deserialized as COpenAPISetting and stored in OpenApiSetting. The
    ''' root name the serializer expects for that type must accept OpenApi.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_OpenApi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean


        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//OpenApi")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.COpenAPISetting))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.OpenApiSetting = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' Unlike the other readers, this one returns False before changing anything when RawPort is
    ''' missing, and it builds the port list from PortInfo entries rather than deserializing RawPort
    ''' itself.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_RawPort(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode = Document.SelectSingleNode("//RawPort")

        If node Is Nothing = True Then
            Return False
        End If

        ' Only PortInfo entries at this exact path are taken, in document order; two entries yield
        ' a list of two.
        Dim xpath As String = "//RawPort/PortInfoList/PortInfo"
        Dim nodeList As Xml.XmlNodeList = Document.SelectNodes(xpath)

        Dim setting As Device.AdminSetting.Network.Parameter.CPortSetting

        ' The list is replaced before any entry is read, so ports from an earlier call are
        ' dropped. A RawPort without PortInfo therefore ends with an empty list and True.
        ' DeviceNetworkSetting.RawPort must already exist.
        DeviceNetworkSetting.RawPort.PortSettingList = Nothing
        DeviceNetworkSetting.RawPort.PortSettingList = New Device.AdminSetting.Network.Parameter.CPortSettingList

        For Each targetNode As Xml.XmlNode In nodeList
            setting = New Device.AdminSetting.Network.Parameter.CPortSetting
            ' データをデシリアライズする
            Dim obj As Object
            ' Each PortInfo element is read as the root for CPortSetting, so that type's expected
            ' root must accept the name PortInfo, or Deserialize raises.
            Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.Parameter.CPortSetting))

            obj = xs.Deserialize(New System.IO.StringReader(targetNode.OuterXml))
            If obj IsNot Nothing Then
                setting = DirectCast(obj, Device.AdminSetting.Network.Parameter.CPortSetting)
            Else
                ' Returning here keeps the entries already added to the new list, so a False
                ' result can come with a partly filled PortSettingList.
                Return False
            End If

            ' Entries are added in node order, so list positions follow PortInfo order in the
            ' message.
            DeviceNetworkSetting.RawPort.PortSettingList.Add(setting)
        Next

        Return True

    End Function

    ''' <summary>
    ''' Slp uses the same single-element pattern; a missing Slp element raises rather than returning
    ''' False.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Slp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim Document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = Document.SelectSingleNode("//Slp")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        ' データをデシリアライズする
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CSlp))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Slp = obj
            Return True
        End If

    End Function

    ''' <summary>
    ''' Replaces Smime with a new CSmimeSetting built from the first Smime element. As in the other
    ''' readers, the element must be present and must match the serializer's root.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_Smime(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim document As New Xml.XmlDocument
        Dim ns As Xml.XmlNamespaceManager

        document.XmlResolver = Nothing
        document.LoadXml(xmlMessage)
        ns = New Xml.XmlNamespaceManager(document.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim targetNode As Xml.XmlNode = document.SelectSingleNode("//Smime")

        Dim sr As New System.IO.StringReader(targetNode.OuterXml)
        Dim obj As Object
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CSmimeSetting))
        obj = xs.Deserialize(sr)
        If obj Is Nothing Then
            Return False
        Else
            DeviceNetworkSetting.Smime = obj
            Return True
        End If

    End Function

End Class
End Namespace
