' Builds XML message fragments from a device network setting, one function per sub-setting. Each
' shared function takes a CDeviceNetworkSetting and a namespace, serializes one member with
' CXmlSerializeUtility.GetSerializedXml, and returns the string, or Nothing if anything in the
' outer Try throws. Several functions first work on target.Copy and blank out values that are
' disabled or must not be sent. The list-bearing ones then load the XML into an XmlDocument, put
' an ArraySize element holding the item count in front of each list, and return the inner XML of
' the root element so the wrapper tag is dropped. The functions share no state and can be called
' in any order.
#Region "Imports"

Imports System.Xml


Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network

#End Region

Namespace Utility
Partial Public Class CMessageUtility

#Region "[Create Message] Device Network Setting"

#Region "GetDeviceNetworkSetting_Lpr()"

    ''' <summary>
    ''' [Create Message] Get DeviceNetworkSetting Lpr
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim strSerializedXml As String
        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim newElement As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodeList As XmlNodeList

        ' Any exception from serialization or LoadXml lands in the outer Catch, and the function
        ' then returns Nothing instead of throwing to the caller.
        Try

            '*----------------------------------------------------------------------------------*
            '   DONT TOUCH THE METHOD UNDER THIS COMMENT ></CS>
            '*----------------------------------------------------------------------------------*

            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(CLpr), MessageNamespace)

            ' LoadXml throws on malformed or empty text, which sends control to the outer Catch
            ' and a Nothing result.
            xmlDoc.LoadXml(strSerializedXml)
            namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            ' This inner Try swallows every exception. strSerializedXml then still holds the full
            ' serialized text from GetSerializedXml, root element included. For example, if no Lpr
            ' element is found, SelectSingleNode returns Nothing, reading InnerXml throws, and the
            ' whole document is returned.
            Try

                '*----------------------------------------------------------------------------------*
                '   MODIFY CONTENT IF YOU NEED.
                '*----------------------------------------------------------------------------------*

                ' Add ArraySize at List Length Setting
                nodeList = xmlDoc.SelectNodes("//Queue")

                ' With no Queue element no ArraySize is added. Example: three Queue elements give
                ' ArraySize "3", inserted as the first child of the first Queue's parent. The
                ' count is taken across the whole document, so Queues under different parents
                ' would still be counted together under the first parent.
                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                '*----------------------------------------------------------------------------------*
                '   DONT TOUCH THE CODE UNDER THIS COMMENT ></CS>
                '*----------------------------------------------------------------------------------*

                ' Create Serialized Xml.

                strSerializedXml = xmlDoc.SelectSingleNode("//Lpr").InnerXml

            Catch ex As Exception

            End Try

            ' Returns either the stripped inner XML or, if the inner Try failed, the untouched
            ' serialized text.
            Return strSerializedXml

        Catch ex As Exception
            Return Nothing

        Finally
            ' The Finally block runs after the return value is already fixed, so clearing these
            ' locals does not change what the caller receives.
            nodeList = Nothing
            node = Nothing
            xmlDoc = Nothing
        End Try
    End Function
#End Region

#Region "GetDeviceNetworkSetting_MailReceive()"

    ''' <summary>
    ''' Like the Lpr builder, this counts PermissionAddress items, but it serializes from a copy in
    ''' which a disabled compulsion box has its box number cleared.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim strSerializedXml As String
        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim newElement As XmlElement
        Dim namespaceManager As XmlNamespaceManager

        Try

            '*----------------------------------------------------------------------------------*
            '   DONT TOUCH THE CODE UNDER THIS COMMENT ></CS>
            '*----------------------------------------------------------------------------------*
            Dim tmpTargetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            ' The box number is cleared only when the compulsion box is disabled. An enabled box
            ' keeps its number in the message.
            If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = False Then
                tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
            End If

            ' Create Serialized Xml.
            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(CMailReceive), MessageNamespace)

            xmlDoc.LoadXml(strSerializedXml)
            namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            ' Add ArraySize at List Length Setting
            Try
                ' nodeList is scoped to this inner Try. A failure here is swallowed and the full
                ' serialized text is returned.
                Dim nodeList As XmlNodeList = xmlDoc.SelectNodes("//PermissionAddress")

                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                ' Drops the MailReceive wrapper, keeping only its children, including any inserted
                ' ArraySize.
                strSerializedXml = xmlDoc.SelectSingleNode("//MailReceive").InnerXml

            Catch ex As Exception

            End Try

            Return strSerializedXml

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_MailReceiveSmtp"

    ''' <summary>
    ''' Serializes MailReceiveSmtp and adds three independent ArraySize counts, so each list carries
    ''' its own length.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim strSerializedXml As String
        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim newElement As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodeList As XmlNodeList

        Try

            '*----------------------------------------------------------------------------------*
            '   DONT TOUCH THE CODE UNDER THIS COMMENT ></CS>
            '*----------------------------------------------------------------------------------*

            ' Create Serialized Xml.
            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(CMailReceiveSmtp), MessageNamespace)

            xmlDoc.LoadXml(strSerializedXml)
            namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Try

                '*----------------------------------------------------------------------------------*
                '   MODIFY CONTENT IF YOU NEED.
                '*----------------------------------------------------------------------------------*

                ' Add ArraySize at List Length Setting
                nodeList = xmlDoc.SelectNodes("//SmtpAuthSetting")

                ' Each block inserts its ArraySize as the first child of its own list parent, so
                ' the three blocks do not disturb one another's positions.
                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                ' The parent step in the path limits this to DomainInfo under AdmissionDomain.
                ' Example: two admission domains and one rejection domain give ArraySize "2" under
                ' AdmissionDomain and "1" under RejectionDomain.
                nodeList = xmlDoc.SelectNodes("//AdmissionDomain/DomainInfo")

                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                ' Counted separately from the admission list for the same reason. Zero matches
                ' leaves RejectionDomain without an ArraySize.
                nodeList = xmlDoc.SelectNodes("//RejectionDomain/DomainInfo")

                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If


                '*----------------------------------------------------------------------------------*
                '   DONT TOUCH THE CODE UNDER THIS COMMENT ></CS>
                '*----------------------------------------------------------------------------------*

                ' Create Serialized Xml.

                strSerializedXml = xmlDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

            Catch ex As Exception

            End Try

            ' If any of the three inserts or the root lookup threw, this is the full serialized
            ' text without the later changes removed.
            Return strSerializedXml

        Catch ex As Exception
            Return Nothing

        Finally
            nodeList = Nothing
            node = Nothing
            xmlDoc = Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_MailSend()"

    ''' <summary>
    ''' The Copy call runs before the Try, so an exception from it reaches the caller rather than
    ''' becoming a Nothing result.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim targetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

        ' DivisionSize is cleared only when both conditions hold. With load reduction set to
        ' "ServerSendAfterBinaryDivision", the size is kept even if BinaryDivision.IsEnable is
        ' False.
        If targetCopy.MailSend.SMTPServerLoadReductionSetting <> "ServerSendAfterBinaryDivision" Then
            If targetCopy.MailSend.BinaryDivision.IsEnable = False Then
                targetCopy.MailSend.BinaryDivision.DivisionSize = Nothing
            End If
        End If

        ' A disabled server limit has its LimitSize cleared on the copy before serialization.
        If targetCopy.MailSend.ServerLimit.IsEnable = False Then
            targetCopy.MailSend.ServerLimit.LimitSize = Nothing
        End If
        ' Mdn is cleared on every call, whatever its flags.
        targetCopy.MailSend.Mdn = Nothing

        Try
            Dim strSerializedXml As String

            ' No XmlDocument post-processing is done here, so the result keeps its root element
            ' and has no ArraySize entries.
            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(targetCopy.MailSend, GetType(CMailSend), MessageNamespace)

            Return strSerializedXml
        Catch ex As Exception
            Return Nothing
        Finally
            targetCopy = Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_NetworkFax"

    ''' <summary>
    ''' Serializes NetworkFax as is, with the root element kept. Any failure gives Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Create Serialized Xml.
            Dim strSerializedXml As String

            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(CNetworkFax), MessageNamespace)

            Return strSerializedXml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_Ntp()"

    ''' <summary>
    ''' Serializes Ntp unchanged, with the root element kept. Any failure gives Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Create Serialized Xml.
            Dim strSerializedXml As String

            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(CNtp), MessageNamespace)

            Return strSerializedXml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_OpenApi()"

    ''' <summary>
    ''' Serializes OpenApiSetting as type COpenAPISetting, unchanged. Any failure gives Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Create Serialized Xml.
            Dim strSerializedXml As String

            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(COpenAPISetting), MessageNamespace)

            Return strSerializedXml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_RawPort()"

    ''' <summary>
    ''' The copy is taken before the Try, so a failing Copy propagates to the caller. PrintSetting
    ''' is stripped from every port before the list is counted.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Dim strSerializedXml As String
        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim newElement As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodeList As XmlNodeList

        Dim tmpTargetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy

        Try

            ' An empty PortSettingList skips the loop. Otherwise every entry's PrintSetting is
            ' cleared on the copy.
            For i = 0 To tmpTargetCopy.RawPort.PortSettingList.Count - 1
                tmpTargetCopy.RawPort.PortSettingList(i).PrintSetting = Nothing
            Next

            ' Create Serialized Xml.
            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.RawPort, GetType(CRawPort), MessageNamespace)

            xmlDoc.LoadXml(strSerializedXml)
            namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            ' Add ArraySize at List Length Setting
            Try
                ' Counts PortInfoList elements before any renaming, so ArraySize reflects the
                ' serialized element name.
                nodeList = xmlDoc.SelectNodes("//PortInfoList")

                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                strSerializedXml = xmlDoc.SelectSingleNode("//RawPort").InnerXml

            Catch ex As Exception

            End Try

            ' This is a plain substring replace on whichever string survived the inner Try.
            ' "<PortInfoList>" becomes "<PortInfo>" and "</PortInfoList>" becomes "</PortInfo>",
            ' and any text value containing "PortInfoList" is changed as well.
            strSerializedXml = strSerializedXml.Replace("PortInfoList", "PortInfo")
            Return strSerializedXml

        Catch ex As Exception
            Return Nothing
        Finally
            nodeList = Nothing
            node = Nothing
            xmlDoc = Nothing
            ' Clearing the copy here does not affect the already-computed return value.
            tmpTargetCopy = Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_Slp()"

    ''' <summary>
    ''' Serializes Slp unchanged, with the root element kept. Any failure gives Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            ' Create Serialized Xml.
            Dim strSerializedXml As String

            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(CSlp), MessageNamespace)

            Return strSerializedXml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_Smime()"

    ''' <summary>
    ''' The copy's VerificationStrength.CN is always cleared before serialization, so CN is never
    ''' sent from here.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String
        Try
            ' [Standard ID]:PSA_WebAPI_Base/Smime/V1.0/6.42
            Dim tmpTargetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

            ' Create Serialized Xml.
            Dim strSerializedXml As String

            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(CSmimeSetting), MessageNamespace)

            Return strSerializedXml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "GetDeviceNetworkSetting_Snmp()"

    ''' <summary>
    ''' Clears values on a copy according to the security flag and the per-user password flags, then
    ''' counts the Community and User lists.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
        Dim strSerializedXml As String
        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim newElement As XmlElement
        Dim namespaceManager As XmlNamespaceManager
        Dim nodeList As XmlNodeList

        Dim tmpTargetCopy As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting = target.Copy

        Try
            ' When IsSecurityHigh is True, EnableSnmpV1V2 is cleared. When False, it is serialized
            ' as stored.
            If IsSecurityHigh = True Then
                tmpTargetCopy.Snmp.EnableSnmpV1V2 = Nothing
            End If

            ' For each user whose auth or privacy flag is False, the matching password is cleared.
            ' Setting item to Nothing only releases the loop variable.
            For i = 0 To tmpTargetCopy.Snmp.UserList.Count - 1
                Dim item As DataObjectV69.Device.AdminSetting.Network.Parameter.CSnmpUser = tmpTargetCopy.Snmp.UserList(i)
                If item.IsEnableAuthPassword = False Then
                    item.AuthPassword = Nothing
                End If
                If item.IsEnablePrivacyPassword = False Then
                    item.PrivacyPassword = Nothing
                End If
                item = Nothing
            Next

            ' Create Serialized Xml.
            strSerializedXml = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Snmp, GetType(CSnmp), MessageNamespace)

            xmlDoc.LoadXml(strSerializedXml)
            namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            ' Add ArraySize at List Length Setting
            Try
                ' Counts every Community element in the document and places ArraySize under the
                ' first one's parent.
                nodeList = xmlDoc.SelectNodes("//Community")

                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                ' "//User" matches any element named User at any depth. Example: two users give
                ' ArraySize "2" at the front of their parent.
                nodeList = xmlDoc.SelectNodes("//User")

                If nodeList.Count > 0 Then
                    node = nodeList(0).ParentNode
                    newElement = xmlDoc.CreateElement("ArraySize")
                    newElement.InnerText = nodeList.Count.ToString()
                    node.InsertBefore(newElement, node.FirstChild)
                End If

                ' Strips the Snmp wrapper. If it is missing, the exception is swallowed and the
                ' full text is returned.
                strSerializedXml = xmlDoc.SelectSingleNode("//Snmp").InnerXml

            Catch ex As Exception

            End Try

            Return strSerializedXml

        Catch ex As Exception
            ' The outer Catch covers serialization and LoadXml. Exceptions from the user loop also
            ' end here, since it sits inside the Try.
            Return Nothing
        Finally
            nodeList = Nothing
            node = Nothing
            xmlDoc = Nothing
        End Try
    End Function

#End Region

#End Region

End Class
End Namespace
