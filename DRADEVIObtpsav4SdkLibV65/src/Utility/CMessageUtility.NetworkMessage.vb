' Builds XML fragments for individual device network settings, one function per sub-setting of a
' CDeviceNetworkSetting. Each function serializes its sub-object with
' CXmlSerializeUtility.GetSerializedXml under MessageNamespace and returns the text, or Nothing
' when serialization or parsing fails. For settings that hold lists, the XML is reparsed and an
' ArraySize element with the item count becomes the first child of the element holding the items.
' Those functions then return only the inner XML of the setting's root element. Several functions
' first clear fields on a Copy of the setting, depending on enable flags or arguments, so those
' values are left out of the message.
Imports System.Xml
Imports System.Xml.Serialization

Imports DradeVio.BT.PSA.V4.DataObjectV65
Imports DradeVio.BT.Utility
Imports DradeVio.BT.PSA.V4.DataObjectInterface
Imports DradeVio.BT.PSA.Utility

Namespace Utility


    Partial Public Class CMessageUtility

#Region "Deviceメッセージ組立"

        ''' <summary>
        ''' Returns the inner XML of the serialized Ldap element with an ArraySize for the Server
        ''' list. Afterwards, each literal "&lt;AuthenticationUserList&gt;" opening tag gets a fixed
        ''' &lt;ArraySize&gt;1&lt;/ArraySize&gt; as its first child, however many entries the list
        ''' has.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(Device.AdminSetting.Network.CLdap), MessageNamespace)
                xmlDoc.LoadXml(xml)
                nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '配列数の設定
                Try
                    ' Counts Server elements at any depth and inserts <ArraySize>N</ArraySize>
                    ' before the first child of the first Server's parent. Two servers give
                    ' <ArraySize>2</ArraySize> followed by both Server elements, and no servers
                    ' means nothing is inserted. If anything in this inner block throws, xml keeps
                    ' the original serialized text, with its root element and without the
                    ' ArraySize.
                    nodes = xmlDoc.SelectNodes("//Server")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    Dim i As Integer = 0
                    'すべてが初期化されている場合、xml中に値を設定する必要がないが
                    'この場合、xmlがRootElementだけになってしまうため
                    xml = xmlDoc.SelectSingleNode("//Ldap").InnerXml

                Catch ex As Exception

                End Try

                '[Referecence task 2087]-start
                xml = xml.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")
                '[Referecence task 2087]-end

                Return xml
            Catch ex As Exception
                ' Errors in serialization or in loading the XML give Nothing instead of an
                ' exception.
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Same scheme as the LDAP builder, applied to the Queue list, without the
        ''' AuthenticationUserList step.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(Device.AdminSetting.Network.CLpr), MessageNamespace)
                xmlDoc.LoadXml(xml)
                nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '配列数の設定
                Try
                    nodes = xmlDoc.SelectNodes("//Queue")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'すべてが初期化されている場合、xml中に値を設定する必要がないが
                    'この場合、xmlがRootElementだけになってしまうため
                    xml = xmlDoc.SelectSingleNode("//Lpr").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the MailReceive fragment with an ArraySize for the PermissionAddress list. The
        ''' fragment is built from a Copy whose compulsion-box number has been cleared when that box
        ''' is disabled.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement

            Try
                ' The box number is sent only when the compulsion box is enabled.
                Dim tmpTargetCopy As Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' Only the disabled case needs work: BoxDesignationNumber is cleared on the copy,
                ' and that copy, not target, is what gets serialized below.
                If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable Then
                Else
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(Device.AdminSetting.Network.CMailReceive), MessageNamespace)
                xmlDoc.LoadXml(xml)
                nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '配列数の設定
                Try
                    nodes = xmlDoc.SelectNodes("//PermissionAddress")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'すべてが初期化されている場合、xml中に値を設定する必要がないが
                    'この場合、xmlがRootElementだけになってしまうため
                    xml = xmlDoc.SelectSingleNode("//MailReceive").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Adds three independent ArraySize elements, for SmtpAuthSetting, admitted DomainInfo and
        ''' rejected DomainInfo, before taking the inner XML of MailReceiveSmtp.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)
                xmlDoc.LoadXml(xml)
                nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)


                '配列数の設定
                Try
                    nodes = xmlDoc.SelectNodes("//SmtpAuthSetting")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    ' DomainInfo is qualified by its parent so the two lists are counted apart.
                    ' Three admitted domains and one rejected domain give ArraySize 3 under
                    ' AdmissionDomain and 1 under RejectionDomain, not 4.
                    nodes = xmlDoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    nodes = xmlDoc.SelectNodes("//RejectionDomain/DomainInfo")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'すべてが初期化されている場合、xml中に値を設定する必要がないが
                    'この場合、xmlがRootElementだけになってしまうため
                    xml = xmlDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes MailSend from a Copy after clearing values tied to disabled options. No list
        ''' counting is done, so the result keeps its root element.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Copy runs before the Try, so a null target or a failure in Copy reaches the caller
            ' instead of giving Nothing.
            Dim targetObject As Device.AdminSetting.CDeviceNetworkSetting = target.Copy()
            ' DivisionSize is kept when the load-reduction mode is "ServerSendAfterBinaryDivision"
            ' or when binary division is enabled. It is cleared only when neither holds.
            If (targetObject.MailSend.SMTPServerLoadReductionSetting <> "ServerSendAfterBinaryDivision") AndAlso
               (Not targetObject.MailSend.BinaryDivision.IsEnable) Then
                targetObject.MailSend.BinaryDivision.DivisionSize = Nothing
            End If
            If targetObject.MailSend.ServerLimit.IsEnable = False Then
                targetObject.MailSend.ServerLimit.LimitSize = Nothing
            End If
            targetObject.MailSend.Mdn = Nothing

            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(targetObject.MailSend, GetType(Device.AdminSetting.Network.CMailSend), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                targetObject = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Plain serialization with no ArraySize step, so the returned text keeps its root element,
        ''' unlike the list-bearing builders.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(Device.AdminSetting.Network.CNetworkFax), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(Device.AdminSetting.Network.CNtp), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes RawPort from a Copy with every port's PrintSetting cleared, adds an ArraySize
        ''' for the PortInfoList entries, then renames those elements to PortInfo in the returned
        ''' text.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement
            Dim targetObject As Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

            Try
                ' An empty PortSettingList skips the loop. A null list throws inside the Try, so
                ' the function returns Nothing.
                For i As Integer = 0 To targetObject.RawPort.PortSettingList.Count - 1
                    targetObject.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(targetObject.RawPort, GetType(Device.AdminSetting.Network.CRawPort), MessageNamespace)
                xmlDoc.LoadXml(xml)
                nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '配列数の設定
                Try
                    ' Counting uses the serialized element name PortInfoList, so it has to run
                    ' before the rename below.
                    nodes = xmlDoc.SelectNodes("//PortInfoList")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'すべてが初期化されている場合、xml中に値を設定する必要がないが
                    'この場合、xmlがRootElementだけになってしまうため
                    xml = xmlDoc.SelectSingleNode("//RawPort").InnerXml

                Catch ex As Exception

                End Try

                ' This is a plain text replacement. It renames opening and closing tags alike, so
                ' <PortInfoList>…</PortInfoList> becomes <PortInfo>…</PortInfo>, and it changes
                ' the substring anywhere else it appears in the text as well.
                xml = xml.Replace("PortInfoList", "PortInfo")

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                xmlDoc = Nothing
                targetObject = Nothing
            End Try
        End Function

        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(Device.AdminSetting.Network.CSlp), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes Smime from a Copy with VerificationStrength.CN cleared, and returns the text
        ''' with its root element.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String
            ' SMIME検証強度　モードがPKIの場合とそうでないのであればこりゃスマートじゃないかも・・・
            Try
                Dim tmpTargetCopy As Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)
                Return xml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Serializes Snmp from a Copy after clearing fields that are not to be sent, then adds
        ''' ArraySize elements for the Community and User lists.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            Dim element As XmlElement
            Dim targetObject As Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

            Try
                If IsSecurityHigh Then
                    '「セキュリティ=高」の場合、利用有効設定を送信しない
                    targetObject.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' Each user keeps AuthPassword only when IsEnableAuthPassword is set, and
                ' PrivacyPassword only when IsEnablePrivacyPassword is set. The two checks are
                ' independent of each other.
                For i As Integer = 0 To targetObject.Snmp.UserList.Count - 1
                    With targetObject.Snmp.UserList(i)
                        '暗号に関するパスワードは通信されない
                        If Not .IsEnableAuthPassword Then .AuthPassword = Nothing
                        If Not .IsEnablePrivacyPassword Then .PrivacyPassword = Nothing
                    End With
                Next

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(targetObject.Snmp, GetType(Device.AdminSetting.Network.CSnmp), MessageNamespace)
                xmlDoc.LoadXml(xml)
                nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsMgr.AddNamespace("m", MessageNamespace)

                '配列数の設定
                Try
                    nodes = xmlDoc.SelectNodes("//Community")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If
                    ' User is matched at any depth, so every element named User in the serialized
                    ' Snmp counts toward this ArraySize.
                    nodes = xmlDoc.SelectNodes("//User")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode

                        element = xmlDoc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString
                        node.InsertBefore(element, node.FirstChild)
                    End If

                    'すべてが初期化されている場合、xml中に値を設定する必要がないが
                    'この場合、xmlがRootElementだけになってしまうため
                    xml = xmlDoc.SelectSingleNode("//Snmp").InnerXml

                Catch ex As Exception

                End Try

                Return xml
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                xmlDoc = Nothing
            End Try
        End Function

#End Region


    End Class


End Namespace
