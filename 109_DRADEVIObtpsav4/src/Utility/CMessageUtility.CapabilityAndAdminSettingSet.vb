' Parses device response XML messages into the device setting objects passed ByRef, with one
' Shared function per setting group: web and proxy services, single sign-on, Windows networking,
' authentication capability, enabled functions, and the permanent Security, Admin and Panel
' settings. Each function loads the message into its own XmlDocument and then either deserializes
' whole sections with XmlSerializer or copies single text nodes into string properties. The
' functions share no state, and the caller chooses which one to call and supplies the target
' object, which is filled in place. Fields are assigned as they are read, so a False return, or an
' exception from a function without a Try block, can leave the target partly updated.
#Region " Imports "

Imports System.IO

Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.EnableFunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

#End Region

Namespace Utility

    Partial Public Class CMessageUtility

#Region " Networking / WebService "

        ''' <summary>
        ''' ネットワーク設定系(WebService)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="DeviceNetworkSetting">ネットワーク設定</param>
        ''' <returns>True/False</returns>
        ''' <remarks>XMLメッセージの内容を ManagedDeviceデータへ設定する</remarks>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            ' Each function builds its own document from the message string. Setting XmlResolver
            ' to Nothing keeps LoadXml from resolving external DTDs or entities. Malformed XML
            ' makes LoadXml throw before any Try block, so that exception always reaches the
            ' caller.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMng.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = Nothing
            Dim serializer As XmlSerializer = Nothing
            Dim obj As Object = Nothing



            Dim WebService As CWebService

            ' The four service sections are optional and independent. An absent section is skipped
            ' and its property keeps whatever value the caller's object already held. A present
            ' section is deserialized from its own OuterXml by a serializer built for that type.
            ' The path starts with //, so the element is found at any depth.
            xmlNode = xmlDoc.SelectSingleNode("//WebService")
            If xmlNode IsNot Nothing Then
                serializer = New XmlSerializer(GetType(CWebService))
                obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml()))
                ' A Nothing result stops the method with False, and sections handled before it
                ' stay assigned, so the target may be partly updated.
                If obj IsNot Nothing Then
                    WebService = DirectCast(obj, CWebService)
                    ' The deserialized object replaces the whole WebService property instead of
                    ' having its fields copied one by one.
                    DeviceNetworkSetting.WebService.WebService = WebService
                Else
                    Return False
                End If
            End If

            Dim ScanService As CScanService

            xmlNode = xmlDoc.SelectSingleNode("//ScanService")
            If xmlNode IsNot Nothing Then
                serializer = New XmlSerializer(GetType(CScanService))
                obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml()))
                If obj IsNot Nothing Then
                    ScanService = DirectCast(obj, CScanService)
                    DeviceNetworkSetting.WebService.ScanService = ScanService
                Else
                    Return False
                End If
            End If

            Dim PrintService As CPrintService

            xmlNode = xmlDoc.SelectSingleNode("//PrintService")
            If xmlNode IsNot Nothing Then
                serializer = New XmlSerializer(GetType(CPrintService))
                obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml()))
                If obj IsNot Nothing Then
                    PrintService = DirectCast(obj, CPrintService)
                    DeviceNetworkSetting.WebService.PrintService = PrintService
                Else
                    Return False
                End If
            End If


            Dim DistributedScanSetting As CDistributedScanSetting

            xmlNode = xmlDoc.SelectSingleNode("//DistributedScanSetting")
            If xmlNode IsNot Nothing Then
                serializer = New XmlSerializer(GetType(CDistributedScanSetting))
                obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml()))
                If obj IsNot Nothing Then
                    DistributedScanSetting = DirectCast(obj, CDistributedScanSetting)
                    DeviceNetworkSetting.WebService.DistributedScanSetting = DistributedScanSetting
                Else
                    Return False
                End If
            End If

            ' Enable is copied as raw text only when the element exists. Otherwise the current
            ' value is left as it was.
            xmlNode = xmlDoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
            If Not xmlNode Is Nothing Then
                DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = xmlNode.InnerText
            End If
            With DeviceNetworkSetting.WebService.DpwsExtensionSetting

                Dim xmlNodeListItemYomi As New XmlDocument
                Dim listcnt As Integer = 0

                ' The proxy list is rebuilt as three placeholder entries with Index "1", "2" and
                ' "3" before any XML is read, so callers see three entries even when the message
                ' has fewer ProxySetting elements. With one element in the message, only Item(0)
                ' is overwritten, and entries two and three keep their placeholder index and
                ' default fields.
                .ProxySettingList.ItemClear()

                For index As Integer = 0 To 2
                    Dim ProxySetting As New CProxySetting()

                    With ProxySetting
                        .Index = (index + 1).ToString
                    End With

                    .ProxySettingList.Add(ProxySetting)
                Next

                ' Matches are processed in document order, and listcnt maps the nth ProxySetting
                ' element onto the nth placeholder entry.
                Dim xmlNodeList As XmlNodeList = xmlDoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")

                For Each xmlNode1 As XmlNode In xmlNodeList
                    ' Each ProxySetting is reloaded into the same separate document, replacing its
                    ' previous content, so the absolute //ProxySetting paths below see only this
                    ' one element and not every proxy in the message. The five children are read
                    ' without a presence check: a missing child yields Nothing, InnerText then
                    ' throws, and this method does not catch it.
                    xmlNodeListItemYomi.LoadXml(xmlNode1.OuterXml)

                    ' The Index from the message replaces the placeholder value, so an entry's
                    ' Index follows the message's numbering and can differ from its position in
                    ' the list.
                    .ProxySettingList.Item(listcnt).Index = xmlNodeListItemYomi.SelectSingleNode("//ProxySetting/Index").InnerText
                    .ProxySettingList.Item(listcnt).Ssl = xmlNodeListItemYomi.SelectSingleNode("//ProxySetting/Ssl").InnerText
                    .ProxySettingList.Item(listcnt).Address = xmlNodeListItemYomi.SelectSingleNode("//ProxySetting/Address").InnerText
                    .ProxySettingList.Item(listcnt).PortNo = xmlNodeListItemYomi.SelectSingleNode("//ProxySetting/PortNo").InnerText
                    .ProxySettingList.Item(listcnt).Directory = xmlNodeListItemYomi.SelectSingleNode("//ProxySetting/Directory").InnerText

                    listcnt += 1
                Next

            End With


            ' True is returned even when none of the sections was present, because every section
            ' lookup here is optional.
            Return True
        End Function

        ''' <summary>
        ''' ネットワーク設定系(SingleSignOnService)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="DeviceNetworkSetting">ネットワーク設定</param>
        ''' <returns>True/False</returns>
        ''' <remarks>XMLメッセージの内容を ManagedDeviceデータへ設定する</remarks>
        Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNSMng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNSMng.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = Nothing
            Dim serializer As XmlSerializer = Nothing
            Dim obj As Object = Nothing

            Dim SingleSignOnService As CSingleSignOnService

            ' SingleSignOnService has no presence check or Try block. If the element is absent,
            ' xmlNode is Nothing and the OuterXml call throws to the caller. On success, the
            ' deserialized object replaces the existing SingleSignOnService as a whole.
            xmlNode = xmlDoc.SelectSingleNode("//SingleSignOnService")
            serializer = New XmlSerializer(GetType(CSingleSignOnService))
            obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml()))
            If obj IsNot Nothing Then
                SingleSignOnService = DirectCast(obj, CSingleSignOnService)
                DeviceNetworkSetting.SingleSignOnService = SingleSignOnService
            Else
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' ネットワーク設定系(WindowsNetwork)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="DeviceNetworkSetting">ネットワーク設定</param>
        ''' <returns>True/False</returns>
        ''' <remarks>XMLメッセージの内容を ManagedDeviceデータへ設定する</remarks>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmng.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = Nothing
            Dim serializer As XmlSerializer = Nothing
            Dim obj As Object = Nothing

            ' The WindowsNetwork element is looked up before the Try, but its OuterXml is read
            ' inside it, so a missing element is caught below and reported as False.
            xmlNode = xmlDoc.SelectSingleNode("//WindowsNetwork")

            Dim WinsServer As CWinsServer
            Dim xmlNodeList2 As XmlNodeList
            Dim nodecnt As Integer = 0

            Try
                ' The whole section is deserialized first. The Wins fields, the server list, the
                ' SMB values and the scan NTLM value are then overwritten from individual text
                ' nodes, so those values come from the XML text and not from the serializer's
                ' mapping.
                serializer = New XmlSerializer(GetType(CWindowsNetwork))
                obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml()))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WindowsNetwork = DirectCast(obj, CWindowsNetwork)

                    With DeviceNetworkSetting.WindowsNetwork.Wins
                        ' These paths are called on xmlNode, but they start with // and so are
                        ' evaluated from the document root. Each field is written only when its
                        ' text node exists; otherwise the deserialized value stays.
                        If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", xmlNsmng) IsNot Nothing Then
                            .AutoObtainSetting = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", xmlNsmng).Value
                        End If
                        If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", xmlNsmng) IsNot Nothing Then
                            .Enable = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", xmlNsmng).Value
                        End If
                        If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", xmlNsmng) IsNot Nothing Then
                            .NodeType = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", xmlNsmng).Value
                        End If

                        xmlNodeList2 = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                        ' The server list is replaced with a new empty list instead of being
                        ' appended to, so servers from the deserialized object are discarded and
                        ' only the Server elements read below remain.
                        .WinsServerList = Nothing
                        .WinsServerList = New CWinsServerList()

                        For Each xmlNode2 As XmlNode In xmlNodeList2
                            WinsServer = New CWinsServer
                            ' The paths are relative, so they read only the children of this Server.
                            WinsServer.Index = isNullStr(xmlNode2.SelectSingleNode("Index/text()", xmlNsmng))
                            WinsServer.IpAddress = isNullStr(xmlNode2.SelectSingleNode("IpAddress/text()", xmlNsmng))
                            ' Priority is assigned only when present, so a Server without it keeps
                            ' the Priority of a new CWinsServer. Index and IpAddress are always
                            ' passed through isNullStr, even when their node is missing.
                            If xmlNode2.SelectSingleNode("Priority/text()", xmlNsmng) IsNot Nothing Then
                                WinsServer.Priority = isNullStr(xmlNode2.SelectSingleNode("Priority/text()", xmlNsmng))
                            End If
                            .WinsServerList.Add(WinsServer.Copy())
                            nodecnt += 1
                        Next xmlNode2

                        ' The loop starts at the number of servers parsed and runs up to 1,
                        ' padding the list with blank servers. With 0 parsed servers it runs for 0
                        ' and 1, adding two blank entries; with 1 parsed server it adds one; with
                        ' 2 or more it does not run. The list therefore ends with at least two
                        ' entries.
                        For nodecnt = nodecnt To 1

                            'データがないためにList初期化後もnodecnt分ループしたい場合
                            Dim tmpwinsserver As New CWinsServer

                            .WinsServerList.Add(tmpwinsserver.Copy())
                        Next

                    End With

                    ' Each of the three SMB values is optional, and each overrides its
                    ' deserialized ServerCommon or FileSharingSetting field only when its text
                    ' node exists.
                    With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                        If xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", xmlNsmng) IsNot Nothing Then
                            .ServerCommon.SmbServer = xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", xmlNsmng).Value
                        End If
                        If xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", xmlNsmng) IsNot Nothing Then
                            .ServerCommon.SmbProtocol = xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", xmlNsmng).Value
                        End If
                        If xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", xmlNsmng) IsNot Nothing Then
                            .FileSharingSetting.SmbFileSharing = xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", xmlNsmng).Value
                        End If
                    End With

                    ' NtlmSetting is filled from SmbSetting only when the message has no
                    ' NtlmSetting text but does have SmbSetting text. A message with SmbSetting 1
                    ' and no NtlmSetting sets NtlmSetting to 1, while a message that carries
                    ' NtlmSetting keeps its deserialized value.
                    If xmlNode.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", xmlNsmng) Is Nothing AndAlso _
                       xmlNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", xmlNsmng) IsNot Nothing Then
                        With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                            .NtlmSetting = xmlNode.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", xmlNsmng).Value
                        End With
                    End If

                Else
                    Return False
                End If
            Catch ex As Exception
                ' Any exception in the block, including a missing WindowsNetwork element or a
                ' serializer failure, becomes False, and fields set before the failure remain on
                ' the target. The Finally runs on every path, including the early Returns.
                Return False
            Finally
                serializer = Nothing
                obj = Nothing
            End Try

            ' This line is reached only when the Try block finished without returning early.
            Return True
        End Function

        ''' <summary>
        ''' ネットワーク設定系(AuthCapability)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="AuthCapability">ネットワーク設定</param>
        ''' <returns>True/False</returns>
        ''' <remarks>XMLメッセージの内容を ManagedDeviceデータへ設定する</remarks>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV54.Device.UserAuth.CAuthCapability) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmng.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode

            Try
                ' This is the only lookup in the method that uses the message namespace. The
                ' response element must be AppResGetAuthCapability in MessageNamespace, or the
                ' method returns False without touching AuthCapability.
                xmlNode = xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", xmlNsmng)

                If xmlNode Is Nothing Then
                    Return False
                End If

                ' MaxEntry is read without a prefix from anywhere in the document. If it is
                ' missing, the Value access throws and the Catch returns False.
                AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 機能一覧(EnableFunctionInfo)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="EnableFunctionInfo">機能一覧</param>
        ''' <returns>True/False</returns>
        ''' <remarks>XMLメッセージの内容を ManagedDeviceデータへ設定する</remarks>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As CEnableFunctionInfo) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmng.AddNamespace("m", MessageNamespace)
            Dim EnableFunctionStatus As CFunctionStatus
            Dim counter As Integer = 0

            ' The response must be an AppResGetEnableFunctionInfo element in MessageNamespace;
            ' otherwise False is returned before EnableFunctionInfo changes. The rest of the
            ' method has no Try block, so a missing DeviceSerialNumber text node makes the
            ' exception reach the caller.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", xmlNsmng)

            If xmlNode Is Nothing Then
                Return False
            End If

            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            ' The function list is replaced, not merged, so a message with no FunctionStatus
            ' elements yields an empty list.
            EnableFunctionInfo.FunctionStatusList = New CFunctionStatusList()

            For Each xmlNode1 As XmlNode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")

                EnableFunctionStatus = New CFunctionStatus()
                ' These // paths are evaluated from the document root, not from xmlNode1, so each
                ' call returns every FunctionCode or Status text node in the message. Counter then
                ' picks the one at the same position as the current FunctionStatus: with three
                ' elements, passes 0, 1 and 2 take the first, second and third code and status.
                EnableFunctionStatus.FunctionCode = xmlNode1.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(counter).Value
                EnableFunctionStatus.Status = xmlNode1.SelectNodes("//FunctionStatus/Status/text()").Item(counter).Value

                EnableFunctionInfo.FunctionStatusList.Add(EnableFunctionStatus.Copy())
                counter += 1
            Next xmlNode1

            ' True is returned once the root element matched and all entries were read, and an
            ' empty FunctionStatusList still counts as success.
            Return True

        End Function

        ''' <summary>
        ''' Permanent設定系(Security)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Security">変換元データ</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As CSecurity) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmng.AddNamespace("m", MessageNamespace)

            '20140210 V51対応 Start
            'Security新規項目
            '   SecurePrintLimited(セキュアプリント状態文書の印刷制限)
            '   DeleteGenFormatInterval(世代文書/予約文書の印刷/ダウンロード操作禁止期間)
            '20140210 V51対応 End

            Dim xmlNode As XmlNode

            Try

                'SelectSingleNodeが機能しない不具合への対応
                xmlNode = xmlDoc.SelectSingleNode("//Security")

                ' A message with no Security element anywhere returns False before any field
                ' changes.
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' These five fields, and CopyGuardEnable and PasswordCopyEnable below, have no
                ' presence check. If one is missing, the Value access throws, the Catch returns
                ' False, and the fields assigned before it stay written.
                Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value

                ' MinPasswordLength is the only field given a default. When the element is absent
                ' or has no text it is set to "8"; otherwise the message text is used.
                xmlNode = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()")
                If xmlNode Is Nothing Then
                    Security.MinPasswordLength = "8"
                Else
                    Security.MinPasswordLength = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                End If

                ' The optional fields from here on keep the target's existing value when their
                ' text node is missing, so a message that omits them leaves those properties
                ' untouched.
                xmlNode = xmlDoc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                If xmlNode IsNot Nothing Then
                    Security.HddLogEncipherPassword = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                If xmlNode IsNot Nothing Then
                    Security.LogTakingOutPermission = xmlNode.Value
                End If

                Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value

                xmlNode = xmlDoc.SelectSingleNode("//Security/FipsModeEnable/text()")
                If xmlNode IsNot Nothing Then
                    Security.FipsModeEnable = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/SendOperatorLog/text()")
                If xmlNode IsNot Nothing Then
                    Security.SendOperatorLog = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If xmlNode IsNot Nothing Then
                    Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                ' InspectLog and HoldBoxJob are nested objects on Security whose child fields are
                ' written one by one, so those objects must already exist on the target or the
                ' assignment throws into the Catch.
                xmlNode = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If xmlNode IsNot Nothing Then
                    Security.InspectLog.Enable = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If xmlNode IsNot Nothing Then
                    Security.InspectLog.OverWrite = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                If xmlNode IsNot Nothing Then
                    Security.HoldBoxJob.Enable = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If xmlNode IsNot Nothing Then
                    Security.HoldBoxJob.PrintAndDelete = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If xmlNode IsNot Nothing Then
                    Security.HoldBoxJob.PrintAndDelete = xmlNode.Value
                End If

                '20140210 V51対応 Start

                xmlNode = xmlDoc.SelectSingleNode("//Security/BoxCreatePermission/text()")
                If xmlNode IsNot Nothing Then
                    Security.BoxCreatePermission = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/SecurePrintLimited/text()")
                If xmlNode IsNot Nothing Then
                    Security.SecurePrintLimited = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/PkiMode/text()")
                If xmlNode IsNot Nothing Then
                    Security.PkiMode = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/ImageLogSendMode/text()")
                If xmlNode IsNot Nothing Then
                    Security.ImageLogSendMode = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                If xmlNode IsNot Nothing Then
                    Security.DeleteGenFormatInterval = xmlNode.Value
                End If

                '20140210 V51対応 End

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                ' Any failure, including a missing required field or a Nothing nested object, is
                ' reported as False instead of being thrown.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Permanent設定系(Admin)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Admin">変換元データ</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Admin As CAdmin) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmng.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode = Nothing

            Try
                'SelectSingleNodeが機能しない不具合への対応
                xmlNode = xmlDoc.SelectSingleNode("//Admin")

                ' Without an Admin element the method returns False and changes nothing.
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' Each Admin field is written only when its element exists. The text node itself,
                ' which is Nothing for an element with no text, is handed to isNullStr instead of
                ' being read through Value here.
                xmlNode = xmlDoc.SelectSingleNode("//Admin/Address")
                If xmlNode IsNot Nothing Then
                    Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", xmlNsmng))
                End If

                xmlNode = xmlDoc.SelectSingleNode("//InternalTelephone")
                If xmlNode IsNot Nothing Then
                    Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", xmlNsmng))
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Admin/Name")
                If xmlNode IsNot Nothing Then
                    Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", xmlNsmng))
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Permanent設定系(Panel)
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Panel">変換元データ</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Panel As CPanel) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNsmng As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmng.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Panel")

            Try
                'SelectSingleNodeが機能しない不具合への対応
                xmlNode = xmlDoc.SelectSingleNode("//Panel")

                ' Without a Panel element the method returns False before any field changes.
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' AdfReset, AutoClearByUser, CopyDisplay, JobDisplay, Language and Unit are
                ' required. If one is missing, it throws, and the Catch returns False with the
                ' earlier fields already written.
                Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", xmlNsmng).Value
                Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", xmlNsmng).Value
                Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", xmlNsmng).Value
                Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", xmlNsmng).Value
                Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", xmlNsmng).Value
                Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", xmlNsmng).Value

                ' For each AutoReset group only the group element is checked; once it exists, both
                ' Enable and Time are required. A Copy group with Enable 1 but no Time sets
                ' CopyInfo.Enable to "1", then throws on Time, and the method returns False,
                ' skipping every later group.
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xmlNsmng).Value
                    Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xmlNsmng).Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xmlNsmng).Value
                    Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xmlNsmng).Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xmlNsmng).Value
                    Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xmlNsmng).Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
                If xmlNode IsNot Nothing Then
                    Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xmlNsmng).Value
                    Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xmlNsmng).Value
                End If

                ' The remaining groups are checked at two levels, first the group element and then
                ' each child text node, so any subset of children may be present and absent
                ' children keep their current values.
                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AddressType = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Display = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.Page = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.SearchKey = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.FaxDisplay.WellUse = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.CopyInfo = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.Fax = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.InitialMode.Scan = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Direction = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Send = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.NextJobReset.Staple = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Display = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.Page = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.SearchKey = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ScanDisplay.WellUse = xmlNode.Value
                    End If
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Enable = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.SystemAutoReset.Time = xmlNode.Value
                    End If
                End If

                ' ApplicationKey holds three Key and ApplicationId pairs, and each of the six
                ' values is read independently, so a pair can end up half filled from the message.
                xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey")
                If xmlNode IsNot Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key1 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId1 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key2 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId2 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.Key3 = xmlNode.Value
                    End If
                    xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                    If xmlNode IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId3 = xmlNode.Value
                    End If
                End If

                ' True means the required fields and every AutoReset group that was present were
                ' read in full. Absent optional groups and absent children never cause False.
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function

#End Region

    End Class

End Namespace
