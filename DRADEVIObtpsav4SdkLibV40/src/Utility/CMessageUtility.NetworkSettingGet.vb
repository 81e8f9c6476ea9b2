' Turns each section of a device network setting object into an XML fragment, with one shared
' function per section. Each function serializes one sub-object through
' CXmlSerializeUtility.GetSerializedXml using the caller's message namespace. Most of them then
' load the string into an XmlDocument, add an ArraySize element holding the count of each repeated
' list as that list's first child, and return only the inner XML of the section's root element.
' Several first take target.Copy and set fields to Nothing, such as passwords whose flags are off
' or TCP/IP parts equal to targetOld, so those fields drop out of the serialization. A failure in
' serializing or loading returns Nothing, while a failure during the ArraySize step is swallowed
' and whatever xml holds at that moment is returned.
Option Strict On
Imports System.Xml

#If SDKLIBV401 Then
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Serializes target.Ipp, counts the PrinterUri and Operation entries, and returns the Ipp
        ''' children without the Ipp wrapper element.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ipp( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try

                xml = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(MFP.Device.AdminSetting.Network.CIpp), MessageNamespace)
                xmlDoc.LoadXml(xml)

                ' The manager is registered with prefix "m" but is not passed to any SelectNodes
                ' call below, so the unprefixed paths match only elements that carry no namespace.
                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                ' A failure inside this block is swallowed. If it happens before the InnerXml
                ' step, xml still holds the full serialized string, Ipp root included, and that
                ' string is returned.
                Try
                    Nodes = xmlDoc.SelectNodes("//PrinterUriList/PrinterUri")
                    ' With three PrinterUri elements, for example, an ArraySize element with text
                    ' 3 is inserted before the first PrinterUri. With none, no ArraySize is
                    ' written at all, rather than a count of 0.
                    If Nodes.Count > 0 Then
                        ' The parent comes from the first match only, so if matches sat under
                        ' different parents, the total count would still be placed under the first
                        ' parent.
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    Nodes = xmlDoc.SelectNodes("//OperationList/Operation")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    ' Taking InnerXml drops the Ipp root tag, so the caller gets a sequence of
                    ' child elements rather than a single-rooted document.
                    xml = xmlDoc.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                ' The return value has already been evaluated, so clearing these locals here does
                ' not change what the caller receives.
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes the Http section from a copy of target, so the CounterPassword field can be
        ''' cleared before the XML is built.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Http( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String
            Dim targetChanged As MFP.Device.AdminSetting.CDeviceNetworkSetting

            targetChanged = target.Copy

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try
                ' When the counter password is not marked for writing, it is set to Nothing on the
                ' copy so its value is not serialized.
                If (Not targetChanged.Http.WebDavServerSetting.IsCounterPasswordWrite) Then
                    targetChanged.Http.WebDavServerSetting.CounterPassword = Nothing
                End If

                xml = CXmlSerializeUtility.GetSerializedXml(targetChanged.Http, GetType(MFP.Device.AdminSetting.Network.CHttp), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try

                    ' "//Port" matches Port elements at any depth in the Http tree, and all of
                    ' them are counted into one ArraySize placed under the first match's parent.
                    Nodes = xmlDoc.SelectNodes("//Port")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//Http").InnerXml

                Catch ex As Exception

                End Try

                ' This runs even when the inner block failed. Every self-closing CounterPassword
                ' element is rewritten as an explicit empty start and end pair, for example when
                ' the password was cleared above.
                xml = xml.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Serializes target.Ldap, counts its Server elements, and adds a fixed ArraySize of 1 to
        ''' the authentication user list.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ldap( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try

                xml = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(MFP.Device.AdminSetting.Network.CLdap), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Nodes = xmlDoc.SelectNodes("//Server")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If
                    Dim i As Integer = 0

                    xml = xmlDoc.SelectSingleNode("//Ldap").InnerXml

                Catch ex As Exception

                End Try
                ' This is a plain text replacement, so it only hits the exact start tag with no
                ' attributes. The inserted count is always 1, whatever number of users follows.
                xml = xml.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")
                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes target.Lpr and prepends an ArraySize counting every Queue element, then
        ''' returns the children of the Lpr root.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Lpr( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try

                xml = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(MFP.Device.AdminSetting.Network.CLpr), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Nodes = xmlDoc.SelectNodes("//Queue")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//Lpr").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns the MailReceive serialization unchanged, without the ArraySize insertion or root
        ''' removal done elsewhere in this class.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceive( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String


            Try

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.MailReceive, GetType(MFP.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes target.MailReceiveSmtp and adds a separate ArraySize for the SMTP auth
        ''' settings, the admitted domains and the rejected domains.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try

                xml = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(MFP.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Nodes = xmlDoc.SelectNodes("//SmtpAuthSetting")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    ' The admission and rejection lists are queried separately so each gets its
                    ' own count. With two admitted domains and one rejected domain, for example,
                    ' the two lists receive ArraySize 2 and 1.
                    Nodes = xmlDoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    If Nodes.Count > 0 Then

                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    Nodes = xmlDoc.SelectNodes("//RejectionDomain/DomainInfo")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes MailSend from a copy whose unused size limits and Mdn are cleared. No
        ''' ArraySize is added and the root is kept.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailSend(
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' The copy and the field clearing happen before the Try, so an exception here reaches
            ' the caller instead of producing Nothing.
            Dim targetTemp As MFP.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            ' DivisionSize is only kept when binary division is enabled, and LimitSize only when
            ' the server limit is enabled. Mdn is cleared on every call.
            If (Not targetTemp.MailSend.BinaryDivision.IsEnable) Then
                targetTemp.MailSend.BinaryDivision.DivisionSize = Nothing
            End If
            If (Not targetTemp.MailSend.ServerLimit.IsEnable) Then
                targetTemp.MailSend.ServerLimit.LimitSize = Nothing
            End If
            targetTemp.MailSend.Mdn = Nothing

            Dim xml As String
            Try

                xml = CXmlSerializeUtility.GetSerializedXml(targetTemp.MailSend, GetType(MFP.Device.AdminSetting.Network.CMailSend), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                targetTemp = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Serializes target.NetWare and adds counts for its PServer, Queue and NPrinter elements,
        ''' then strips the NetWare root.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetWare( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try

                xml = CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(MFP.Device.AdminSetting.Network.CNetWare), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Nodes = xmlDoc.SelectNodes("//PServer")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    ' As with the other lists, every Queue element at any depth is counted
                    ' together under the first Queue's parent.
                    Nodes = xmlDoc.SelectNodes("//Queue")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    Nodes = xmlDoc.SelectNodes("//NPrinter")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//NetWare").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Returns the serialized NetworkFax section as is, or Nothing if serialization throws.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String



            Try

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(MFP.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns the serialized Ntp section as is, or Nothing if serialization throws.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ntp(
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(MFP.Device.AdminSetting.Network.CNtp), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Returns the serialized OpenApiSetting section as is, or Nothing if serialization throws.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(MFP.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes RawPort from a copy with each port's PrintSetting cleared, counts the
        ''' PortInfoList elements, and then renames those elements to PortInfo.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_RawPort( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String
            Dim targetChanged As MFP.Device.AdminSetting.CDeviceNetworkSetting
            targetChanged = target.Copy()

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try
                Dim i As Integer
                ' With an empty PortSettingList the range is 0 To -1, so the loop body does not
                ' run.
                For i = 0 To targetChanged.RawPort.PortSettingList.Count - 1
                    targetChanged.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next
                xml = CXmlSerializeUtility.GetSerializedXml(targetChanged.RawPort, GetType(MFP.Device.AdminSetting.Network.CRawPort), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' The count is taken while the elements are still named PortInfoList. The
                    ' rename to PortInfo happens afterwards as a text replacement.
                    Nodes = xmlDoc.SelectNodes("//PortInfoList")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//RawPort").InnerXml

                Catch ex As Exception

                End Try
                ' Every occurrence of the substring is replaced, covering both start and end tags.
                ' For example, two PortInfoList elements become two PortInfo elements following an
                ' ArraySize of 2. This also runs on the full string if the inner block failed.
                xml = xml.Replace("PortInfoList", "PortInfo")

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
                targetChanged = Nothing
            End Try
        End Function

        Public Shared Function GetDeviceNetworkSetting_Slp(
               target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Try


                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(MFP.Device.AdminSetting.Network.CSlp), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Public Shared Function GetDeviceNetworkSetting_Smime( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Try


                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Smime, GetType(MFP.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes Snmp from a copy on which passwords are cleared for each user whose matching
        ''' enable flag is not True, then counts the Community and User entries.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Snmp( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String
            Dim targetChanged As MFP.Device.AdminSetting.CDeviceNetworkSetting
            targetChanged = target.Copy()

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try
                Dim i As Integer
                For i = 0 To targetChanged.Snmp.UserList.Count - 1
                    ' The loop variable refers to the list item of the copy, so clearing its
                    ' passwords changes what is serialized below. Setting the variable to Nothing
                    ' afterwards only drops the local reference.
                    Dim snmpUserInfo As MFP.Device.AdminSetting.Network.Parameter.CSnmpUser = targetChanged.Snmp.UserList(i)
                    If (snmpUserInfo.IsEnableAuthPassword <> True) Then
                        snmpUserInfo.AuthPassword = Nothing
                    End If
                    If (snmpUserInfo.IsEnablePrivacyPassword <> True) Then
                        snmpUserInfo.PrivacyPassword = Nothing
                    End If
                    snmpUserInfo = Nothing
                Next
                xml = CXmlSerializeUtility.GetSerializedXml(targetChanged.Snmp, GetType(MFP.Device.AdminSetting.Network.CSnmp), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    Nodes = xmlDoc.SelectNodes("//Community")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If
                    ' "//User" matches any element named User in the Snmp tree, and all of them
                    ' are counted under the first one's parent.
                    Nodes = xmlDoc.SelectNodes("//User")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes only the TCP/IP parts that differ from targetOld. Each of Ipsec, Ipv6Address,
        ''' Dns and Address that is equal to its old counterpart is set to Nothing on the copy
        ''' before serialization.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral(ByVal target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As MFP.Device.AdminSetting.CDeviceNetworkSetting) As String
            Dim xmlDoc As New XmlDocument
            Dim xml As String
            Dim targetChanged As MFP.Device.AdminSetting.CDeviceNetworkSetting
            targetChanged = target.Copy()

            Dim Parent As XmlNode = Nothing
            Dim ArraySize As XmlElement = Nothing

            Dim Nodes As XmlNodeList = Nothing

            Try
                ' Each comparison calls Equals on the new value, so if one of these parts is
                ' already Nothing the resulting exception sends the function to the outer Catch,
                ' which returns Nothing.
                If targetChanged.TcpipGeneral.Ipsec.Equals(targetOld.TcpipGeneral.Ipsec) Then
                    targetChanged.TcpipGeneral.Ipsec = Nothing
                End If
                If targetChanged.TcpipGeneral.Ipv6Address.Equals(targetOld.TcpipGeneral.Ipv6Address) Then
                    targetChanged.TcpipGeneral.Ipv6Address = Nothing
                End If
                If targetChanged.TcpipGeneral.Dns.Equals(targetOld.TcpipGeneral.Dns) Then
                    targetChanged.TcpipGeneral.Dns = Nothing
                End If
                If targetChanged.TcpipGeneral.Address.Equals(targetOld.TcpipGeneral.Address) Then
                    targetChanged.TcpipGeneral.Address = Nothing
                End If

                xml = CXmlSerializeUtility.GetSerializedXml(targetChanged.TcpipGeneral, GetType(MFP.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                xmlDoc.LoadXml(xml)

                Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' The five lists are counted the same way as elsewhere. A list whose part was
                    ' set to Nothing above yields no matches and gets no ArraySize.
                    Nodes = xmlDoc.SelectNodes("//AutoConfig")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If
                    Nodes = xmlDoc.SelectNodes("//DnsSearchDomain")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If
                    Nodes = xmlDoc.SelectNodes("//IkeInfo")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If
                    Nodes = xmlDoc.SelectNodes("//IpsecSaInfo")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If
                    Nodes = xmlDoc.SelectNodes("//PfsInfo")
                    If Nodes.Count > 0 Then
                        Parent = Nodes(0).ParentNode
                        ArraySize = xmlDoc.CreateElement("ArraySize")
                        ArraySize.InnerText = Nodes.Count.ToString
                        Parent.InsertBefore(ArraySize, Parent.FirstChild)
                    End If

                    xml = xmlDoc.SelectSingleNode("//TcpipGeneral").InnerXml
                    ' The order matters here. ServerList is first renamed to Server everywhere,
                    ' and a new ServerList wrapper with a fixed ArraySize of 3 is then opened
                    ' after the search domain list and closed before the Dns end tag. Reversing
                    ' the order would rename the injected wrapper tags too.
                    xml = xml.Replace("ServerList", "Server")
                    ' Each replacement only applies where its literal tag text appears in xml.
                    ' These three replacements sit inside the inner Try, so they are skipped if an
                    ' earlier step there failed.
                    xml = xml.Replace("</DnsSearchDomainList>", "</DnsSearchDomainList><ServerList><ArraySize>3</ArraySize>")
                    xml = xml.Replace("</Dns>", "</ServerList></Dns>")
                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                Nodes = Nothing
                Parent = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the serialized TcpSocket section as is, or Nothing if serialization throws.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket( _
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String


            Try

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(MFP.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Joins two serializations, the WebService section followed by one made with the
        ''' CWebDavSetting type, with no wrapper element between them. Either failure returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebService(
                target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlWs As String
            Dim xmlWd As String

            Try
                xmlWs = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(MFP.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
                xmlWd = CXmlSerializeUtility.GetSerializedXml(target, GetType(MFP.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Dim xml As String = xmlWs & xmlWd
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


    End Class
End Namespace
