' Reads device response XML messages and copies their values into the caller's setting objects:
' network web services, single sign-on, Windows networking, authentication capability, enabled
' functions, security, administrator details and panel settings. Each Shared function parses its
' own copy of xmlMessage, finds a section by XPath and writes the values into members of the ByRef
' target. It replaces only the sub-objects or lists it rebuilds. No state is shared between calls,
' so they can run in any order. On failure, some functions return False from a Catch block, while
' others let the exception reach the caller, often after the target has already been partly
' updated.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminInfo.EnableFunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Namespace Utility

    Partial Public Class CMessageUtility



        ''' <summary>
        ''' Fills DeviceNetworkSetting.WebService from up to five sections (WebService, ScanService,
        ''' PrintService, DistributedScanSetting, DpwsExtensionSetting), each found as the first
        ''' matching element anywhere in the document. It returns False only when a deserialization
        ''' yields Nothing. Parse and deserialization errors are not caught and reach the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, _
                              ByVal MessageNamespace As String, _
                              ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDocument As New XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
            ' refers to.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode

            '------------------------------------------------------------------
            '   WebService
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//WebService")
            ' Each section is optional and handled on its own: when its element is absent, the
            ' matching member keeps whatever value it had before the call.
            If xmlNode IsNot Nothing Then

                ' The root name is given explicitly, so the serializer accepts a root element
                ' named WebService whatever root mapping CWebService declares.
                Dim serializer = New XmlSerializer(GetType(CWebService), New XmlRootAttribute("WebService"))

                ' The selected element is serialized back to text and deserialized on its own. A
                ' root element that does not match the type raises InvalidOperationException
                ' instead of reaching the Else branch.
                Dim obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.WebService = CType(obj, CWebService)
                Else : Return False
                End If
            End If

            '------------------------------------------------------------------
            '   ScanService
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//ScanService")
            If xmlNode IsNot Nothing Then

                ' No root override here, so the serializer expects the root element name that
                ' CScanService's own XML attributes define, or its type name if it has none.
                Dim serializer = New XmlSerializer(GetType(CScanService))

                Dim obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.ScanService = CType(obj, CScanService)
                Else : Return False
                End If
            End If

            '------------------------------------------------------------------
            '   PrintService
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//PrintService")
            If xmlNode IsNot Nothing Then

                Dim serializer = New XmlSerializer(GetType(CPrintService))

                Dim obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.PrintService = CType(obj, CPrintService)
                Else : Return False
                End If
            End If

            '------------------------------------------------------------------
            '   DistributedScanSetting
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//DistributedScanSetting")
            If xmlNode IsNot Nothing Then

                Dim serializer = New XmlSerializer(GetType(CDistributedScanSetting), New XmlRootAttribute("DistributedScanSetting"))

                Dim obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.DistributedScanSetting = CType(obj, CDistributedScanSetting)
                Else : Return False
                End If
            End If

            '------------------------------------------------------------------
            '   DpwsExtensionSetting
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//DpwsExtensionSetting/Enable")
            ' Enable is copied as raw text only when the element exists; otherwise the previous
            ' value stays.
            If xmlNode IsNot Nothing Then
                DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = xmlNode.InnerText
            End If

            ' The proxy list is rebuilt on every call, whether or not the message contains a
            ' DpwsExtensionSetting section.
            With DeviceNetworkSetting.WebService.DpwsExtensionSetting


                '------------------------------------------------------------------
                '   ProxySetting
                '------------------------------------------------------------------
                Dim xmlList As XmlNodeList
                Dim addressnum = 0
                Dim xmlProxySettingDoc As New XmlDocument
                Dim xmlProxySetting As XmlNode
                Dim n As Integer = 0

                '------------------------------------------------------------------
                '共通Clear
                '------------------------------------------------------------------
                .ProxySettingList.ItemClear()

                '------------------------------------------------------------------
                '3件Clear
                '------------------------------------------------------------------
                For i = 0 To 2
                    ' The placeholders get Index "1", "2" and "3", and their other fields keep
                    ' whatever defaults a new CProxySetting has.
                    Dim ProxyMapSetting3 As New CProxySetting

                    With ProxyMapSetting3
                        .Index = (i + 1).ToString
                    End With

                    .ProxySettingList.Add(ProxyMapSetting3)

                Next

                '------------------------------------------------------------------
                xmlList = xmlDocument.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
                ' The n-th ProxySetting element overwrites the n-th placeholder by position, not
                ' by its Index value. With two elements in the message, slots 0 and 1 are filled
                ' and slot 2 keeps Index "3" with default fields.
                For Each xmlProxySetting In xmlList
                    ' The one scratch document is reloaded for each proxy element, so the absolute
                    ' "//ProxySetting/..." paths below see only the current element.
                    xmlProxySettingDoc.LoadXml(xmlProxySetting.OuterXml)

                    ' All five children are required: if any is missing, InnerText is read from
                    ' Nothing and the NullReferenceException leaves the method, with earlier slots
                    ' already updated.
                    .ProxySettingList.Item(n).Index = xmlProxySettingDoc.SelectSingleNode("//ProxySetting/Index").InnerText
                    .ProxySettingList.Item(n).Ssl = xmlProxySettingDoc.SelectSingleNode("//ProxySetting/Ssl").InnerText
                    .ProxySettingList.Item(n).Address = xmlProxySettingDoc.SelectSingleNode("//ProxySetting/Address").InnerText
                    .ProxySettingList.Item(n).PortNo = xmlProxySettingDoc.SelectSingleNode("//ProxySetting/PortNo").InnerText
                    .ProxySettingList.Item(n).Directory = xmlProxySettingDoc.SelectSingleNode("//ProxySetting/Directory").InnerText
                    n = n + 1

                Next

            End With

            ' True is returned even when none of the sections were present.
            Return True
        End Function


        ''' <summary>
        ''' Replaces DeviceNetworkSetting.SingleSignOnService with an object deserialized from the
        ''' first SingleSignOnService element. Nothing is caught, so all errors reach the caller.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, _
                              ByVal MessageNamespace As String, _
                              ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode

            '------------------------------------------------------------------
            '   SingleSignOnService
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//SingleSignOnService")

            Dim serializer = New XmlSerializer(GetType(CSingleSignOnService))

            ' When no SingleSignOnService element exists, xmlNode is Nothing and reading OuterXml
            ' raises NullReferenceException here instead of returning False.
            Dim obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
            If obj IsNot Nothing Then
                DeviceNetworkSetting.SingleSignOnService = CType(obj, CSingleSignOnService)
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Replaces DeviceNetworkSetting.WindowsNetwork with a deserialized object. It then
        ''' overwrites selected WINS and SMB values and rebuilds the WINS server list from explicit
        ''' XPath reads. Any exception, including a missing WindowsNetwork element, turns into a
        ''' False result.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, _
                      ByVal MessageNamespace As String, _
                      ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode

            '------------------------------------------------------------------
            '   WindowsNetwork
            '------------------------------------------------------------------
            xmlNode = xmlDocument.SelectSingleNode("//WindowsNetwork")
            Dim j As Integer
            j = 0
            Dim winsServer As CWinsServer
            Dim xmlNodeList As XmlNodeList
            Dim serializer As XmlSerializer
            Dim obj As Object

            Try
                serializer = New XmlSerializer(GetType(CWindowsNetwork))

                ' A missing WindowsNetwork element makes xmlNode Nothing, so OuterXml throws here
                ' and the Catch below returns False.
                obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WindowsNetwork = CType(obj, CWindowsNetwork)


                    With DeviceNetworkSetting.WindowsNetwork.Wins

                        ' A path starting with "//" is evaluated from the document root even
                        ' though it is called on xmlNode. The names carry no prefix, so they match
                        ' only elements in no namespace, whatever MessageNamespace is registered.
                        If (xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing) Then
                            .AutoObtainSetting = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                        End If
                        If (xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing) Then
                            .Enable = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                        End If
                        If (xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing) Then
                            .NodeType = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                        End If

                        '------------------------------------------------------------------
                        '   WinsServerList
                        '------------------------------------------------------------------
                        xmlNodeList = xmlDocument.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                        ' Any server list the deserializer produced is discarded; the list is
                        ' rebuilt only from the ServerList/Server elements read below.
                        .WinsServerList = Nothing
                        .WinsServerList = New CWinsServerList()

                        ' For each Server element, Index and IpAddress are always passed to
                        ' isNullStr, even when the text node is Nothing. Priority is passed only
                        ' when it has text.
                        For Each serverNode As XmlNode In xmlNodeList

                            winsServer = New CWinsServer()

                            'Index
                            winsServer.Index = isNullStr(serverNode.SelectSingleNode("Index/text()", nsmgr))
                            'IpAddress
                            winsServer.IpAddress = isNullStr(serverNode.SelectSingleNode("IpAddress/text()", nsmgr))
                            'Priority
                            If (serverNode.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing) Then
                                ' When Priority has no text, the new CWinsServer keeps its default
                                ' Priority.
                                winsServer.Priority = isNullStr(serverNode.SelectSingleNode("Priority/text()", nsmgr))
                            End If

                            ' The entry is added through winsServer.Copy, and the same local
                            ' variable is then reused for the next server.
                            .WinsServerList.Add(winsServer.Copy)

                            ' j counts the servers read, and the padding loop below uses that
                            ' count.
                            j = j + 1
                        Next
                        ' This loop pads the list to at least two entries. With 0 servers, j runs
                        ' 0 to 1 and adds two empty servers; with 1 server, it adds one; with 2 or
                        ' more, the loop does not run.
                        For j = j To 1
                            winsServer = New CWinsServer()

                            .WinsServerList.Add(winsServer.Copy)
                        Next
                    End With

                    '------------------------------------------------------------------
                    '★共有設定
                    '------------------------------------------------------------------
                    With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting

                        '   SmbServer
                        If (xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) IsNot Nothing) Then
                            ' Each SMB value is overwritten only when its text node exists.
                            ' Otherwise the value set by deserialization stays.
                            .ServerCommon.SmbServer = xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value
                        End If

                        '   SmbProtocol
                        If (xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) IsNot Nothing) Then
                            .ServerCommon.SmbProtocol = xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value
                        End If

                        '   Smb
                        If (xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) IsNot Nothing) Then
                            .FileSharingSetting.SmbFileSharing = xmlNode.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value
                        End If

                    End With

                    ' True is returned only after deserialization and all overrides have finished
                    ' without an exception.
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' Every exception, including XML parse, serialization and null-reference errors,
                ' is reported as False. WindowsNetwork may already have been replaced at that
                ' point.
                Return False
            Finally
                ' The Finally block runs on every path, including the early Return statements
                ' inside the Try.
                serializer = Nothing
                obj = Nothing
            End Try

        End Function
        ''' <summary>
        ''' AuthCapabilityおよびJobLimitCtrlの取得
        ''' </summary>
        ''' <param name="xmlMessage">対象XML</param>
        ''' <param name="MessageNamespace">対象Namespace</param>
        ''' <param name="AuthCapability">戻り値 認証機能情報一覧</param>
        ''' <returns>True:正常 / False:エラー</returns>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, _
                                                       ByVal MessageNamespace As String, _
                                                       ByRef AuthCapability As CAuthCapability) As Boolean

            Dim xmlDocument As New XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDocument.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim rootNode As XmlNode

            Try
                ' The response root is the one element looked up through the "m" prefix, so it
                ' must be in MessageNamespace. The child elements below are looked up without a
                ' prefix.
                rootNode = xmlDocument.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
                If (rootNode Is Nothing) Then
                    Return False
                End If

                ' Only MaxEntry is copied, from the first MaxEntry anywhere in the document. If it
                ' has no text, reading Value throws and control goes to the Catch block.
                AuthCapability.MaxEntry = xmlDocument.SelectSingleNode("//MaxEntry/text()").Value

                Return True

            Catch ex As Exception
                ' After the Catch, execution runs off the end of the function, so the caller
                ' receives the Boolean default, False.
                rootNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' EnableFunctionInfoの取得
        ''' </summary>
        ''' <param name="xmlMessage">対象XML</param>
        ''' <param name="MessageNamespace">対象Namespace</param>
        ''' <param name="EnableFunctionInfo">戻り値 機能有効化状態情報</param>
        ''' <returns>True:正常 / False:エラー</returns>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef EnableFunctionInfo As CEnableFunctionInfo) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The response root must be in MessageNamespace. If it is absent, the method returns
            ' False before anything is changed.
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)
            If node Is Nothing Then
                Return False
            End If

            ' This method has no Try, so a missing DeviceSerialNumber text, or any later failure,
            ' raises an exception to the caller instead of returning False.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

            ' The function list is replaced on every call, so entries from an earlier call never
            ' remain.
            EnableFunctionInfo.FunctionStatusList = New CFunctionStatusList

            Dim count As Integer = 0
            Dim lFunctionStatus As CFunctionStatus

            For Each statusNode As XmlNode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
                lFunctionStatus = New CFunctionStatus()

                ' The leading "//" makes both lookups search the whole document, not just
                ' statusNode. Item(count) then picks the count-th code and status. With three
                ' FunctionStatus elements, passes 0, 1 and 2 take codes 0, 1 and 2. This pairing
                ' holds only when every FunctionStatus has one FunctionCode text and one Status
                ' text.
                lFunctionStatus.FunctionCode = statusNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(count).Value
                lFunctionStatus.Status = statusNode.SelectNodes("//FunctionStatus/Status/text()").Item(count).Value
                EnableFunctionInfo.FunctionStatusList.Add(lFunctionStatus.Copy)

                count = count + 1
            Next

            ' True means the root was found and every FunctionStatus read succeeded; an empty
            ' FunctionStatusList still returns True.
            Return True

        End Function

        ''' <summary>
        ''' 機器情報:セキュリティ情報(Security)
        ''' </summary>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef Security As CSecurity) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)


            Dim node As XmlNode

            Try

                '------------------------------------------------------------------
                ' Security
                '------------------------------------------------------------------
                node = xmlDoc.SelectSingleNode("//Security")
                ' With no Security element, the method returns False untouched. Otherwise
                ' SecurityLevel, HddOverwriteErase, AdminSettingLevel, PasswordAgreement,
                ' HddEncipher, CopyGuardEnable and PasswordCopyEnable are all required: a missing
                ' text node throws and ends in the Catch block.
                If node Is Nothing Then
                    Return False
                Else

                    'SecurityLevel
                    Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                    'HddOverwriteErase
                    Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                    'AdminSettingLevel
                    Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                    'PasswordAgreement
                    Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value

                    'HddEncipher
                    Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value
                    'MinPasswordLength
                    node = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()")
                    If node Is Nothing Then
                        ' When the message has no MinPasswordLength text, the field is set to "8"
                        ' rather than left as it was.
                        Security.MinPasswordLength = "8"
                    Else
                        Security.MinPasswordLength = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                    End If
                    'HddLogEncipherPassword
                    node = xmlDoc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                    ' The remaining optional values follow one pattern: each field is overwritten
                    ' only when its text node exists, otherwise it keeps its previous value.
                    If node IsNot Nothing Then
                        Security.HddLogEncipherPassword = node.Value
                    End If
                    'LogTakingOutPermission
                    node = xmlDoc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                    If node IsNot Nothing Then
                        Security.LogTakingOutPermission = node.Value
                    End If
                    'CopyGuardEnable
                    Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                    'PasswordCopyEnable
                    Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                    'FipsModeEnable
                    node = xmlDoc.SelectSingleNode("//Security/FipsModeEnable/text()")
                    If node IsNot Nothing Then
                        Security.FipsModeEnable = node.Value
                    End If
                    'SendOperatorLog
                    node = xmlDoc.SelectSingleNode("//Security/SendOperatorLog/text()")
                    If node IsNot Nothing Then
                        Security.SendOperatorLog = node.Value
                    End If
                    'SslCertificate
                    node = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                    If node IsNot Nothing Then
                        Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                    End If
                    'InspectLog
                    node = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                    If node IsNot Nothing Then
                        Security.InspectLog.Enable = node.Value
                    End If
                    node = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                    If node IsNot Nothing Then
                        Security.InspectLog.OverWrite = node.Value
                    End If
                    'HoldBoxJob
                    node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                    If node IsNot Nothing Then
                        Security.HoldBoxJob.Enable = node.Value
                    End If
                    node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                    If node IsNot Nothing Then
                        Security.HoldBoxJob.PrintAndDelete = node.Value
                    End If
                    node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                    If node IsNot Nothing Then
                        Security.HoldBoxJob.PrintAndDelete = node.Value
                    End If
                    'ImageLogSendMode
                    node = xmlDoc.SelectSingleNode("//Security/ImageLogSendMode/text()")
                    If node IsNot Nothing Then
                        Security.ImageLogSendMode = node.Value
                    End If
                    'Fax生成フォーマット削除間隔
                    node = xmlDoc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                    If node IsNot Nothing Then
                        Security.DeleteGenFormatInterval = node.Value
                    End If

                    ' Values are copied as raw strings, without range or format checks.
                    Return True

                End If

            Catch ex As Exception
                ' Execution then leaves the function with the default False, but every field
                ' assigned before the failure keeps its new value.
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' SetAdminPermanentSetting:機器情報管理者情報(Admin)の取得
        ''' </summary>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef Admin As CAdmin) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            Try

                ' Only the presence of an Admin element is checked first. Each of the three fields
                ' is then updated only when its own element is found.
                node = xmlDoc.SelectSingleNode("//Admin")
                If node Is Nothing Then
                    Return False
                Else
                    'Address
                    node = xmlDoc.SelectSingleNode("//Admin/Address")
                    If node IsNot Nothing Then
                        ' If the element exists but is empty, its text node is Nothing, and that
                        ' is what isNullStr receives.
                        Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", nsmgr))
                    End If
                    'InternalTelephone
                    node = xmlDoc.SelectSingleNode("//InternalTelephone")
                    If node IsNot Nothing Then
                        Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", nsmgr))
                    End If
                    'Name
                    node = xmlDoc.SelectSingleNode("//Admin/Name")
                    If node IsNot Nothing Then
                        Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", nsmgr))
                    End If

                    ' True is returned even when none of the three fields were found.
                    Return True

                End If

            Catch ex As Exception
                ' Any exception leads to the default False result, and fields already set keep
                ' their new values.
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' SetPanelSetting:機器情報（Panel)の取得
        ''' </summary>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef Panel As CPanel) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Panel")

            Try

                '------------------------------------------------------------------
                ' Panel
                '------------------------------------------------------------------
                node = xmlDoc.SelectSingleNode("//Panel")
                ' With no Panel element, the method returns False without changes. AdfReset,
                ' AutoClearByUser, CopyDisplay, JobDisplay, Language and Unit are required: a
                ' missing text node throws and ends in the Catch block, leaving the earlier
                ' assignments in place.
                If node Is Nothing Then
                    Return False
                Else
                    'AdfReset
                    Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", nsmgr).Value
                    'AutoClearByUser
                    Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", nsmgr).Value
                    'CopyDisplay
                    Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", nsmgr).Value
                    'JobDisplay
                    Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", nsmgr).Value
                    'Language
                    Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", nsmgr).Value
                    'Unit
                    Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", nsmgr).Value
                    'AutoReset
                    node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
                    ' Each AutoReset group (Copy, Box, Fax, Scan) is optional. When a group
                    ' element exists, both its Enable and Time text nodes are required, and a
                    ' missing one throws.
                    If node IsNot Nothing Then
                        Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", nsmgr).Value
                        Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", nsmgr).Value
                    End If
                    node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
                    If node IsNot Nothing Then
                        Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", nsmgr).Value
                        Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", nsmgr).Value
                    End If
                    node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
                    If node IsNot Nothing Then
                        Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", nsmgr).Value
                        Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", nsmgr).Value
                    End If
                    node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
                    If node IsNot Nothing Then
                        Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", nsmgr).Value
                        Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", nsmgr).Value
                    End If
                    'FaxDisplay
                    node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
                    ' Inside FaxDisplay, and likewise InitialMode, NextJobReset, ScanDisplay and
                    ' SystemAutoReset, every leaf is optional and is overwritten only when its
                    ' text exists. node is reused for these leaf lookups, and each group is found
                    ' again by its own query.
                    If node IsNot Nothing Then
                        'AddressType
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.AddressType = node.Value
                        End If
                        'AutoChangeReceiveDisplay
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.AutoChangeReceiveDisplay = node.Value
                        End If
                        'AutoChangeSendDisplay
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.AutoChangeSendDisplay = node.Value
                        End If
                        'Display
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.Display = node.Value
                        End If
                        'Page
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.Page = node.Value
                        End If
                        'SearchKey
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.SearchKey = node.Value
                        End If
                        'WellUse
                        node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                        If node IsNot Nothing Then
                            Panel.FaxDisplay.WellUse = node.Value
                        End If
                    End If
                    'InitialMode
                    node = xmlDoc.SelectSingleNode("//Panel/InitialMode")
                    If node IsNot Nothing Then
                        'Copy
                        node = xmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                        If node IsNot Nothing Then
                            Panel.InitialMode.CopyInfo = node.Value
                        End If
                        'Fax
                        node = xmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                        If node IsNot Nothing Then
                            Panel.InitialMode.Fax = node.Value
                        End If
                        'Scan
                        node = xmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                        If node IsNot Nothing Then
                            Panel.InitialMode.Scan = node.Value
                        End If
                    End If
                    'NextJobReset
                    node = xmlDoc.SelectSingleNode("//Panel/NextJobReset")
                    If node IsNot Nothing Then
                        '用紙方向
                        node = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                        If node IsNot Nothing Then
                            Panel.NextJobReset.Direction = node.Value
                        End If
                        'Send
                        node = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                        If node IsNot Nothing Then
                            Panel.NextJobReset.Send = node.Value
                        End If
                        'Staple
                        node = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                        If node IsNot Nothing Then
                            Panel.NextJobReset.Staple = node.Value
                        End If
                    End If
                    'ScanDisplay
                    node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay")
                    If node IsNot Nothing Then
                        'AddressTypeDisplay
                        node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                        If node IsNot Nothing Then
                            Panel.ScanDisplay.AddressTypeDisplay = node.Value
                        End If
                        'Display
                        node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                        If node IsNot Nothing Then
                            Panel.ScanDisplay.Display = node.Value
                        End If
                        'Page
                        node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                        If node IsNot Nothing Then
                            Panel.ScanDisplay.Page = node.Value
                        End If
                        'SearchKey
                        node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                        If node IsNot Nothing Then
                            Panel.ScanDisplay.SearchKey = node.Value
                        End If
                        'WellUse
                        node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                        If node IsNot Nothing Then
                            Panel.ScanDisplay.WellUse = node.Value
                        End If
                    End If
                    'SystemAutoReset
                    node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
                    If node IsNot Nothing Then
                        'DefaultInfo
                        node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                        If node IsNot Nothing Then
                            Panel.SystemAutoReset.DefaultInfo = node.Value
                        End If
                        'Enable
                        node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                        If node IsNot Nothing Then
                            Panel.SystemAutoReset.Enable = node.Value
                        End If
                        'Time
                        node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                        If node IsNot Nothing Then
                            Panel.SystemAutoReset.Time = node.Value
                        End If
                    End If
                    'ApplicationKey
                    node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey")
                    ' The three Key and ApplicationId pairs are read independently, so a message
                    ' can update a key without its matching ApplicationId, or the other way round.
                    If node IsNot Nothing Then
                        'Key1
                        node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                        If node IsNot Nothing Then
                            Panel.ApplicationKey.Key1 = node.Value
                        End If
                        'ApplicationId1
                        node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                        If node IsNot Nothing Then
                            Panel.ApplicationKey.ApplicationId1 = node.Value
                        End If
                        'Key2
                        node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                        If node IsNot Nothing Then
                            Panel.ApplicationKey.Key2 = node.Value
                        End If
                        'ApplicationId2
                        node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                        If node IsNot Nothing Then
                            Panel.ApplicationKey.ApplicationId2 = node.Value
                        End If
                        'Key3
                        node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                        If node IsNot Nothing Then
                            Panel.ApplicationKey.Key3 = node.Value
                        End If
                        'ApplicationId3
                        node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                        If node IsNot Nothing Then
                            Panel.ApplicationKey.ApplicationId3 = node.Value
                        End If
                    End If

                    ' True means the section was found and all required reads succeeded; the
                    ' optional groups may have supplied nothing.
                    Return True

                End If

            Catch ex As Exception
                ' As in the other parsers, the exception is swallowed and the function falls
                ' through to return False.
                node = Nothing
            End Try

        End Function

    End Class

End Namespace
