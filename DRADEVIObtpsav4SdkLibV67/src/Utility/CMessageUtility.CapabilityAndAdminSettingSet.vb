' Turns device reply XML strings into the SDK's admin-setting and capability objects, with one
' shared function per message kind. Each function loads the string into its own XmlDocument and
' finds the elements it needs by XPath. It then either deserializes a whole subtree with
' XmlSerializer or copies single text values onto properties of the object passed in. The
' functions share no state, so they can be called in any order. The Boolean result reports whether
' the expected data was read; depending on the function, an incomplete message yields False or an
' exception.
#Region "Imports"

Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV67

#End Region

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Device Network Setting"

#Region "WebService"

        ''' <summary>
        ''' Fills the WebService part of DeviceNetworkSetting from a network-setting reply. Four
        ''' optional sections are deserialized in a fixed order. A missing section leaves its
        ''' property untouched. A section that is present but deserializes to Nothing stops the
        ''' function with False, and any sections already assigned stay assigned. Unprefixed paths
        ''' such as //WebService match elements in no namespace anywhere in the message.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            ' LoadXml throws on malformed input, and there is no Try here, so that exception
            ' reaches the caller.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Set Web Service Setting
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//WebService")
            If Not (node Is Nothing) Then
                Dim xSerialize As New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CWebService))
                ' The element's own OuterXml is fed to the serializer, so the element must be a
                ' root the serializer accepts for CWebService. The resulting object replaces the
                ' previous WebService instance rather than merging into it.
                Dim oValue As Object = xSerialize.Deserialize(New IO.StringReader(node.OuterXml))
                If Not (oValue Is Nothing) Then
                    DeviceNetworkSetting.WebService.WebService = CType(oValue, DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CWebService)
                Else
                    Return False
                End If

            End If

            ' Scan Service Setting
            node = xmlDoc.SelectSingleNode("//ScanService")
            If Not (node Is Nothing) Then
                Dim xSerialize As New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CScanService))
                Dim oValue As Object = xSerialize.Deserialize(New IO.StringReader(node.OuterXml))
                If Not (oValue Is Nothing) Then
                    DeviceNetworkSetting.WebService.ScanService = CType(oValue, DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CScanService)
                Else
                    Return False
                End If

            End If

            ' Print Service Setting
            node = xmlDoc.SelectSingleNode("//PrintService")
            If Not (node Is Nothing) Then
                Dim xSerialize As New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CPrintService))
                Dim oValue As Object = xSerialize.Deserialize(New IO.StringReader(node.OuterXml))
                If Not (oValue Is Nothing) Then
                    DeviceNetworkSetting.WebService.PrintService = CType(oValue, DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CPrintService)
                Else
                    Return False
                End If

            End If

            ' Distributed Scan Setting
            node = xmlDoc.SelectSingleNode("//DistributedScanSetting")
            If Not (node Is Nothing) Then
                Dim xSerialize As New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
                Dim oValue As Object = xSerialize.Deserialize(New IO.StringReader(node.OuterXml))
                If Not (oValue Is Nothing) Then
                    DeviceNetworkSetting.WebService.DistributedScanSetting = CType(oValue, DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
                Else
                    Return False
                End If

            End If


            ' DPWS Extension Setting
            node = xmlDoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
            If node IsNot Nothing Then
                ' Only the Enable flag is taken from here; when it is absent the existing value is
                ' kept.
                DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = node.InnerText
            End If


            With DeviceNetworkSetting.WebService.DpwsExtensionSetting
                ' Proxy Setting List 
                Dim xmlNodeList As XmlNodeList
                Dim xmlNode0 As XmlNode
                Dim count As Integer = 0
                Dim xmlDoc0 As New XmlDocument

                Dim i As Integer = 0
                Dim value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CProxySetting

                ' The list is cleared and rebuilt with exactly three placeholder entries indexed
                ' "1" to "3", so positions 0 to 2 exist before any message data is written into
                ' them.
                .ProxySettingList.ItemClear()

                For i = 0 To 2 ' Default is 3 proxy setting
                    value = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CProxySetting
                    value.Index = (i + 1).ToString
                    .ProxySettingList.Add(value)
                Next

                ' Each ProxySetting element overwrites the entry at its position: the first
                ' element fills entry 0, the second fills entry 1. Entries with no matching
                ' element keep their placeholder index and default fields. Example: a message with
                ' one ProxySetting leaves entries 1 and 2 as the placeholders "2" and "3".
                xmlNodeList = xmlDoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
                For Each xmlNode0 In xmlNodeList
                    ' Loading the element into a separate document scopes the following
                    ' //ProxySetting paths to this one element. Searching xmlDoc instead would
                    ' return the first proxy in the message each time.
                    xmlDoc0.LoadXml(xmlNode0.OuterXml)

                    ' The Index from the message replaces the placeholder index, so list order
                    ' follows element order, not the Index values.
                    .ProxySettingList(count).Index = xmlDoc0.SelectSingleNode("//ProxySetting/Index").InnerText
                    .ProxySettingList(count).Ssl = xmlDoc0.SelectSingleNode("//ProxySetting/Ssl").InnerText
                    .ProxySettingList(count).Address = xmlDoc0.SelectSingleNode("//ProxySetting/Address").InnerText
                    .ProxySettingList(count).PortNo = xmlDoc0.SelectSingleNode("//ProxySetting/PortNo").InnerText
                    .ProxySettingList(count).Directory = xmlDoc0.SelectSingleNode("//ProxySetting/Directory").InnerText
                    count = count + 1
                Next
            End With
            Return True
        End Function

#End Region


#Region "SingleSignOnService"


        ''' <summary>
        ''' Replaces DeviceNetworkSetting.SingleSignOnService with a freshly deserialized object.
        ''' There is no Try block, so a missing SingleSignOnService element or a deserialization
        ''' error raises an exception to the caller. False is returned only when the serializer
        ''' yields Nothing.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Set SingleSignOnService value 
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//SingleSignOnService")
            Dim xSerialize As New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSingleSignOnService))
            Dim oValue As Object = xSerialize.Deserialize(New IO.StringReader(node.OuterXml))
            If Not (oValue Is Nothing) Then
                DeviceNetworkSetting.SingleSignOnService = CType(oValue, DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSingleSignOnService)
                Return True
            End If

            Return False
        End Function


#End Region


#Region "WindowsNetwork"


        ''' <summary>
        ''' Deserializes the whole WindowsNetwork element, then overwrites selected WINS, SMB server
        ''' and scan fields from individual text nodes. Any exception, including a
        ''' NullReferenceException when WindowsNetwork is missing, is caught and turned into False.
        ''' On the successful path, True is returned after all overrides are applied.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim xSerialize As Xml.Serialization.XmlSerializer
            Dim oValue As Object
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Set WindowsNetwork 
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//WindowsNetwork")

            Dim count As Integer = 0
            Try
                xSerialize = New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CWindowsNetwork))
                oValue = xSerialize.Deserialize(New IO.StringReader(node.OuterXml))
                If Not (oValue Is Nothing) Then
                    DeviceNetworkSetting.WindowsNetwork = CType(oValue, DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CWindowsNetwork)

                    With DeviceNetworkSetting.WindowsNetwork.Wins

                        ' These paths begin with //, so although they are called on node they
                        ' search the whole document. Only a text child counts, so an empty element
                        ' leaves the deserialized value in place.
                        If node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
                            .AutoObtainSetting = node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
                            .Enable = node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
                            .NodeType = node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                        End If


                        Dim winsServerNodeList As XmlNodeList
                        Dim winsServerNode As XmlNode
                        winsServerNodeList = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                        Dim winsServer As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CWinsServer

                        ' The WINS server list is replaced by a new one built only from the
                        ' message, discarding any servers the deserializer placed there.
                        .WinsServerList = Nothing
                        .WinsServerList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CWinsServerList
                        For Each winsServerNode In winsServerNodeList
                            winsServer = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CWinsServer
                            ' The paths are relative, so they read only the children of this Server.
                            winsServer.Index = isNullStr(winsServerNode.SelectSingleNode("Index/text()", nsmgr))
                            winsServer.IpAddress = isNullStr(winsServerNode.SelectSingleNode("IpAddress/text()", nsmgr))

                            ' Priority is assigned only when present, so otherwise the new
                            ' CWinsServer keeps whatever priority it was constructed with.
                            If winsServerNode.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                                winsServer.Priority = isNullStr(winsServerNode.SelectSingleNode("Priority/text()", nsmgr))
                            End If

                            .WinsServerList.Add(winsServer.Copy())
                            count = count + 1
                        Next

                        ' Pads the list to at least two servers. With count 0 the loop runs for 0
                        ' and 1 and adds two empty entries; with count 1 it adds one; with count 2
                        ' or more the start already exceeds 1 and nothing is added.
                        For count = count To 1
                            winsServer = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CWinsServer
                            .WinsServerList.Add(winsServer.Copy())
                        Next

                    End With


                    With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                        ' Each SMB value is copied only when its text node exists. SmbFileSharing
                        ' comes from FileSharingSetting, while the other three come from
                        ' ServerCommon.
                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) IsNot Nothing Then
                            .ServerCommon.SmbServer = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) IsNot Nothing Then
                            .ServerCommon.SmbProtocol = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) IsNot Nothing Then
                            .FileSharingSetting.SmbFileSharing = node.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr) IsNot Nothing Then
                            .ServerCommon.SmbMsgSigningSetting = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbMsgSigningSetting/text()", nsmgr).Value
                        End If

                    End With

                    ' NtlmSetting is filled from the SmbSetting text only when the message carries
                    ' SmbSetting but no NtlmSetting text. When NtlmSetting itself is present, the
                    ' deserialized value is kept.
                    If node.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing AndAlso node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) IsNot Nothing Then
                        With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                            .NtlmSetting = node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value
                        End With
                    End If

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                ' Finally runs on every exit, including the Return statements inside the Try, so
                ' these locals are cleared whether the function succeeds or fails.
                xSerialize = Nothing
                oValue = Nothing
            End Try

        End Function


#End Region


#End Region


        ''' <summary>
        ''' Reads MaxEntry after confirming that the reply contains an AppResGetAuthCapability
        ''' element in MessageNamespace; that check is the lookup here that uses the m prefix. A
        ''' missing MaxEntry text node throws inside the Try. Because the Catch has no Return, the
        ''' function then ends with the Boolean default, False.
        ''' </summary>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthCapability) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                node = xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
                If node Is Nothing Then
                    Return False
                End If
                ' MaxEntry is searched anywhere in the document in no namespace, not only beneath
                ' the response element.
                AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Reads the device serial number and the function status list from an
        ''' AppResGetEnableFunctionInfo reply. FunctionStatusList is replaced by a new list before
        ''' filling. Nothing is caught, so a missing DeviceSerialNumber or status value raises an
        ''' exception to the caller.
        ''' </summary>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CEnableFunctionInfo) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            node = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)
            If node Is Nothing Then
                Return False
            End If

            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            EnableFunctionInfo.FunctionStatusList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList()
            Dim count As Integer = 0
            Dim value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
            For Each node In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
                value = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
                ' The path starts with //, so SelectNodes searches the whole document rather than
                ' the current element. Item(count) then picks the count-th FunctionCode text in
                ' document order. That value pairs with the current element when each
                ' FunctionStatus carries one FunctionCode. Example: for the second FunctionStatus,
                ' count is 1 and Item(1) returns the second FunctionCode.
                value.FunctionCode = node.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(count).Value
                value.Status = node.SelectNodes("//FunctionStatus/Status/text()").Item(count).Value
                EnableFunctionInfo.FunctionStatusList.Add(value.Copy())
                count = count + 1
            Next

            Return True
        End Function

        ''' <summary>
        ''' Copies the Security block of a permanent admin setting onto Security field by field.
        ''' SecurityLevel, HddOverwriteErase, AdminSettingLevel, PasswordAgreement and HddEncipher
        ''' are required. If any of their text nodes is missing, the resulting exception is caught
        ''' and the function returns the Boolean default, False, with the fields set before that
        ''' point already changed. The remaining fields are optional and keep their prior values
        ''' when absent, except for the defaults set below.
        ''' </summary>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CSecurity) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                node = xmlDoc.SelectSingleNode("//Security")
                If node Is Nothing Then
                    Return False
                End If
                Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value

                ' A missing MinPasswordLength text falls back to "8" rather than keeping the
                ' previous value.
                node = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()")
                If node Is Nothing Then
                    Security.MinPasswordLength = "8"
                Else
                    Security.MinPasswordLength = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                If Not (node Is Nothing) Then
                    Security.HddLogEncipherPassword = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                If Not (node Is Nothing) Then
                    Security.LogTakingOutPermission = node.Value
                End If

                ' When CopyGuardEnable is absent, IsCopyGuardEnable is set to False instead of the
                ' property being left untouched. PasswordCopyEnable below follows the same rule.
                node = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()")
                If Not (node Is Nothing) Then
                    Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                Else
                    Security.IsCopyGuardEnable = False
                End If

                node = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()")
                If Not (node Is Nothing) Then
                    Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                Else
                    Security.IsPasswordCopyEnable = False
                End If

                node = xmlDoc.SelectSingleNode("//Security/FipsModeEnable/text()")
                If Not (node Is Nothing) Then
                    Security.FipsModeEnable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/SendOperatorLog/text()")
                If Not (node Is Nothing) Then
                    Security.SendOperatorLog = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If Not (node Is Nothing) Then
                    Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                ' InspectLog and HoldBoxJob are objects held by Security, and their fields are
                ' written through those existing references.
                node = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If Not (node Is Nothing) Then
                    Security.InspectLog.Enable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If Not (node Is Nothing) Then
                    Security.InspectLog.OverWrite = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                If Not (node Is Nothing) Then
                    Security.HoldBoxJob.Enable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Not (node Is Nothing) Then
                    Security.HoldBoxJob.PrintAndDelete = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Not (node Is Nothing) Then
                    Security.HoldBoxJob.PrintAndDelete = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/BoxCreatePermission/text()")
                If Not (node Is Nothing) Then
                    Security.BoxCreatePermission = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/SecurePrintLimited/text()")
                If Not (node Is Nothing) Then
                    Security.SecurePrintLimited = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/PkiMode/text()")
                If Not (node Is Nothing) Then
                    Security.PkiMode = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/ImageLogSendMode/text()")
                If Not (node Is Nothing) Then
                    Security.ImageLogSendMode = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                If Not (node Is Nothing) Then
                    Security.DeleteGenFormatInterval = node.Value
                End If

                Return True

            Catch ex As Exception
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies Address, InternalTelephone and Name from the Admin block when each is present;
        ''' absent ones keep their prior values. A missing Admin element returns False without
        ''' changes. An exception is caught, and the function then ends with the Boolean default,
        ''' False.
        ''' </summary>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Admin As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CAdmin) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode

            Try
                node = xmlDoc.SelectSingleNode("//Admin")
                If node Is Nothing Then
                    Return False
                End If

                ' The value is taken from the text under Admin/Address.
                node = xmlDoc.SelectSingleNode("//Admin/Address")
                If Not node Is Nothing Then
                    Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", nsmgr))
                End If

                ' The presence check looks for InternalTelephone anywhere, and the value comes
                ' from Admin/InternalTelephone text.
                node = xmlDoc.SelectSingleNode("//InternalTelephone")
                If Not node Is Nothing Then
                    Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", nsmgr))
                End If

                ' Name follows the Address pattern: the element must exist under Admin, and its
                ' text child is passed to isNullStr, which receives Nothing when the element is
                ' empty.
                node = xmlDoc.SelectSingleNode("//Admin/Name")
                If Not node Is Nothing Then
                    Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", nsmgr))
                End If

                Return True
            Catch ex As Exception
                node = Nothing
            End Try

        End Function

    End Class

End Namespace
