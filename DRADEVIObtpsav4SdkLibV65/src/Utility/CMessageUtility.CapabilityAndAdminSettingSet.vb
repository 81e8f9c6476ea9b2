' Shared helpers of the partial CMessageUtility class that read an XML response message into
' device-setting data objects passed in by reference: web, scan and print service settings, single
' sign-on, Windows networking, authentication capability, enabled functions, security and
' administrator contact data. Each method follows the same path: it loads the string into an
' XmlDocument with external resolution turned off, binds the caller's namespace to the prefix m,
' and finds a section. It then either gives that section's outer XML to an XmlSerializer for the
' matching data class or copies single text nodes onto properties. The caller's object is updated
' in place, and a missing section or optional element usually leaves the existing value alone, so
' the object should already hold defaults. Results come back as True or False, but LoadXml always
' runs outside any Try, and only some methods catch later failures; the others let them reach the
' caller.
#Region "Option"
Option Strict On
Option Explicit On
#End Region

#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.Utility.SharedMethod
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
#End Region

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Set"

#Region "Set Device Setting"

        ''' <summary>
        ''' DeviceNetwork 情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetwork データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, _
                                                                     ByVal MessageNamespace As String, _
                                                                     ByRef DeviceNetworkSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
            ' refers to. This method has no Try, so malformed XML throws an XmlException here and
            ' reaches the caller.
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            ' Only the prefix m is bound. Unprefixed paths such as //WebService match only
            ' elements in no namespace, so the sections read below must be unqualified in the
            ' message.
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim obj As Object

            '//////////////////////////////////
            '//WebService
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//WebService")
            ' Each of the four service sections is optional: when its element is missing, the
            ' existing value on DeviceNetworkSetting.WebService is kept. When it is present, the
            ' first matching element anywhere in the document is used.
            If node IsNot Nothing Then
                Dim x As New XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.Parameter.CWebService))
                ' The serializer reads the section's outer XML, so the element and child names
                ' must match what the data class's XML serialization expects. A mismatch makes
                ' Deserialize throw, and this method does not catch it.
                obj = x.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.WebService = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.Parameter.CWebService)
                Else
                    ' Sections assigned earlier in this method stay in place when False is
                    ' returned, so a failed call can leave DeviceNetworkSetting partly updated.
                    Return False
                End If
            End If

            '//////////////////////////////////
            '//ScanService
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//ScanService")
            If node IsNot Nothing Then
                Dim x As New XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.Parameter.CScanService))
                obj = x.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.ScanService = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.Parameter.CScanService)
                Else
                    Return False
                End If
            End If

            '//////////////////////////////////
            '//PrintService
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//PrintService")
            If node IsNot Nothing Then
                Dim x As New XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.Parameter.CPrintService))
                obj = x.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.PrintService = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.Parameter.CPrintService)
                Else
                    Return False
                End If
            End If

            '//////////////////////////////////
            '//DistributedScanSetting
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//DistributedScanSetting")
            If node IsNot Nothing Then
                Dim x As New XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
                obj = x.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    DeviceNetworkSetting.WebService.DistributedScanSetting = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
                Else
                    Return False
                End If
            End If

            '//////////////////////////////////
            '//DpwsExtensionSetting
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//DpwsExtensionSetting/Enable")
            ' Only Enable is taken directly from the DpwsExtensionSetting element. For a leaf
            ' element, InnerText is just its value.
            If node IsNot Nothing Then
                DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = node.InnerText
            End If

            ' Everything inside this With works on
            ' DeviceNetworkSetting.WebService.DpwsExtensionSetting, which must already be
            ' non-Nothing, and so must its ProxySettingList.
            With DeviceNetworkSetting.WebService.DpwsExtensionSetting
                Debug.Print("------------------------------------------------")
                Dim lst_node As XmlNodeList
                Dim i As Integer = 0
                Dim j As Integer = 0
                Dim temp_node As XmlNode
                Dim xmlDoc As New XmlDocument
                xmlDoc.XmlResolver = Nothing

                ' Proxyリストをクリアする
                ' Add this code because at this point maximum is three.
                .ProxySettingList.ItemClear()
                ' The proxy list is rebuilt with three placeholder entries whose Index is "1", "2"
                ' and "3" (h + 1). This way every slot exists before message values are written
                ' into it by position.
                For h As Integer = 0 To 2
                    Dim tempProxySetting As New DataObjectV65.Device.AdminSetting.Network.Parameter.CProxySetting
                    With tempProxySetting
                        .Index = CStr(h + 1)
                    End With
                    .ProxySettingList.Add(tempProxySetting)
                Next

                ' Proxyリストをセットする
                lst_node = updateMessage.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
                ' Message entries fill the slots in document order. With two ProxySetting
                ' elements, j runs 0 and 1, so those two slots take every field from the message,
                ' and the third slot keeps Index "3" with default values. Index, Ssl, Address,
                ' PortNo and Directory must all be present, because InnerText is read from each
                ' lookup without a check, and a missing child throws.
                For Each temp_node In lst_node
                    ' Each proxy node is copied into its own document so that the path
                    ' //ProxySetting/Index matches only this entry's children. Run against
                    ' temp_node directly, // would search the whole message and return the first
                    ' proxy's values each time.
                    xmlDoc.LoadXml(temp_node.OuterXml)
                    Debug.Print("ProxySetting")
                    ' The slot position, not the Index value, decides where an entry goes. The
                    ' Index from the message simply overwrites the placeholder number.
                    .ProxySettingList.Item(j).Index = xmlDoc.SelectSingleNode("//ProxySetting/Index").InnerText
                    Debug.Print("Index           : {0}", .ProxySettingList.Item(j).Index)
                    .ProxySettingList.Item(j).Ssl = xmlDoc.SelectSingleNode("//ProxySetting/Ssl").InnerText
                    Debug.Print("Ssl             : {0}", .ProxySettingList.Item(j).Ssl)
                    .ProxySettingList.Item(j).Address = xmlDoc.SelectSingleNode("//ProxySetting/Address").InnerText
                    Debug.Print("Address         : {0}", .ProxySettingList.Item(j).Address)
                    .ProxySettingList.Item(j).PortNo = xmlDoc.SelectSingleNode("//ProxySetting/PortNo").InnerText
                    Debug.Print("PortNo          : {0}", .ProxySettingList.Item(j).PortNo)
                    .ProxySettingList.Item(j).Directory = xmlDoc.SelectSingleNode("//ProxySetting/Directory").InnerText
                    Debug.Print("Directory       : {0}", .ProxySettingList.Item(j).Directory)
                    j = j + 1
                Next
                Debug.Print("------------------------------------------------")
            End With

            ' 成功
            Return True
        End Function

        ''' <summary>
        ''' SingleSignOn 情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetwork データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, _
                                                                     ByVal MessageNamespace As String, _
                                                                     ByRef DeviceNetworkSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            ' This method has no Try, so XML errors here and failures below all reach the caller.
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim obj As Object

            '//////////////////////////////////
            '//SingleSignOnService
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//SingleSignOnService")
            ' The SingleSignOnService element is required: node is used without a check, so a
            ' message without it throws at node.OuterXml and the exception reaches the caller.
            Dim x As New XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CSingleSignOnService))
            obj = x.Deserialize(New StringReader(node.OuterXml))
            If obj IsNot Nothing Then
                ' The whole SingleSignOnService object is replaced by the deserialized one rather
                ' than merged with the old values.
                DeviceNetworkSetting.SingleSignOnService = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.CSingleSignOnService)
            Else
                Return False
            End If

            ' 成功
            Return True
        End Function

        ''' <summary>
        ''' DeviceNetwork 情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">DeviceNetwork データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, _
                                                                     ByVal MessageNamespace As String, _
                                                                     ByRef DeviceNetworkSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim obj As Object
            Dim WinsServer As DataObjectV65.Device.AdminSetting.Network.Parameter.CWinsServer
            Dim winsServerNodes As XmlNodeList
            Dim x As XmlSerializer
            Dim i As Integer

            '//////////////////////////////////
            '//WindowsNetwork
            '//////////////////////////////////

            node = updateMessage.SelectSingleNode("//WindowsNetwork")
            ' i初期化
            i = 0
            Try
                ' Deserialization and all the field work below sit inside this Try. A missing
                ' WindowsNetwork element (node is Nothing) or a serialization error therefore ends
                ' in the Catch and returns False instead of throwing.
                x = New XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CWindowsNetwork))
                obj = x.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    ' The deserialized object replaces the existing WindowsNetwork as a whole. The
                    ' steps below then overwrite chosen parts of it from the raw XML.
                    DeviceNetworkSetting.WindowsNetwork = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.CWindowsNetwork)


                    With DeviceNetworkSetting.WindowsNetwork.Wins
                        ' These paths start with //, so even though they are called on node they
                        ' search the whole document and take the first WINS value anywhere. Each
                        ' field is written only when its text node exists, so an empty element
                        ' keeps the deserialized value.
                        If node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) IsNot Nothing Then
                            .AutoObtainSetting = node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
                        End If
                        Debug.Print("AutoObtainSetting:  {0}", .AutoObtainSetting)
                        If node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) IsNot Nothing Then
                            .Enable = node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
                        End If
                        Debug.Print("Enable:             {0}", .Enable)
                        If node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) IsNot Nothing Then
                            .NodeType = node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
                        End If
                        Debug.Print("NodeType:           {0}", .NodeType)

                        ' Server elements are read by hand into a fresh list instead of being
                        ' taken from the deserialized object. i counts how many servers are added.
                        winsServerNodes = updateMessage.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                        '-------------------------------------------------------------------------
                        'CST006 com bug 1933
                        '-------------------------------------------------------------------------
                        .WinsServerList = Nothing
                        ' Assigning a new, empty list means entries from the deserialized object
                        ' are not kept alongside the ones read below.
                        .WinsServerList = New DataObjectV65.Device.AdminSetting.Network.Parameter.CWinsServerList
                        '-------------------------------------------------------------------------
                        'CST006 com bug 1933 end
                        '-------------------------------------------------------------------------
                        For Each winsServerNode As XmlNode In winsServerNodes
                            WinsServer = New DataObjectV65.Device.AdminSetting.Network.Parameter.CWinsServer
                            ' The paths are relative, so they read only the children of this Server.
                            WinsServer.Index = isNullStr(winsServerNode.SelectSingleNode("Index/text()", nsmgr))
                            Debug.Print("Index:              {0}", WinsServer.Index)
                            WinsServer.IpAddress = isNullStr(winsServerNode.SelectSingleNode("IpAddress/text()", nsmgr))
                            Debug.Print("IpAddress:          {0}", WinsServer.IpAddress)
                            ' Priority is optional; without it, the new CWinsServer keeps its
                            ' default Priority.
                            If winsServerNode.SelectSingleNode("Priority/text()", nsmgr) IsNot Nothing Then
                                WinsServer.Priority = isNullStr(winsServerNode.SelectSingleNode("Priority/text()", nsmgr))
                            End If
                            Debug.Print("Priority:           {0}", WinsServer.Priority)
                            .WinsServerList.Add(WinsServer.Copy())
                            i = i + 1
                        Next

                        ' Pads the list to at least two servers, starting the loop at the count
                        ' already read. With no Server elements, i is 0 and two blank entries are
                        ' added. With one, i is 1 and one blank is added. With two or more, the
                        ' range is empty and nothing is added.
                        For i = i To 1
                            WinsServer = New DataObjectV65.Device.AdminSetting.Network.Parameter.CWinsServer
                            .WinsServerList.Add(WinsServer.Copy())
                        Next

                    End With

                    ' The four SMB values are copied only when present, on top of what
                    ' deserialization produced. The XML path goes through ServerSetting, while the
                    ' data lands in SmbServerSetting.
                    With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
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
                    'SMB_Old_V5.3 Start
                    End With
                    'ENHC_Cst_CloudConnect_SMB_v5.3 start
                    If node.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing _
                        AndAlso node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) IsNot Nothing Then
                        'ENHC_Cst_CloudConnect_SMB_v5.3 end
                        With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                            ' SmbSetting is used as NtlmSetting only when the message has no
                            ' NtlmSetting text. When NtlmSetting is present, whatever NtlmSetting
                            ' already holds is kept and SmbSetting is ignored.
                            .NtlmSetting = node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value
                        End With
                    End If
                    'SMB_Old_V5.3 End
                    Return True
                Else
                    ' Deserialize returned Nothing, so WindowsNetwork was never replaced.
                    Return False
                End If

            Catch ex As Exception
                ' A failure after the WindowsNetwork assignment returns False with
                ' DeviceNetworkSetting.WindowsNetwork already replaced and possibly half filled.
                ' The Finally block runs on every path and only clears local references.
                Return False
            Finally
                'SMB_Old_V5.3 Start
                x = Nothing
                'SMB_Old_V5.3 End
                obj = Nothing
            End Try

        End Function

        ''' <summary>
        ''' AuthCapability情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="AuthCapability">AuthCapability データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAuthCapability(ByVal xmlMessage As String, _
                                                           ByVal MessageNamespace As String, _
                                                           ByRef AuthCapability As DataObjectV65.Device.UserAuth.CAuthCapability) As Boolean

            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            ' Inside this Try, any exception is swallowed. The Catch has no Return, so execution
            ' falls through to End Function and the function returns False, the Boolean default.
            Try

                ' The response root must be in the caller's namespace, which is why the m prefix
                ' is used here. The MaxEntry lookup below is unprefixed and so matches only a
                ' MaxEntry in no namespace.
                node = updateMessage.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
                If node Is Nothing Then
                    Return False
                End If

                '/// MaxEntry要素
                With AuthCapability
                    ' MaxEntry is mandatory: if the element or its text is missing, .Value on
                    ' Nothing throws and the call ends with False through the Catch.
                    .MaxEntry = updateMessage.SelectSingleNode("//MaxEntry/text()").Value
                End With

                ' 成功
                Return True

            Catch ex As Exception
                ' 処理なし
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' EnableFunctionInfo情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="EnableFunctionInfo">EnableFunctionInfo データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, _
                                                           ByVal MessageNamespace As String, _
                                                           ByRef EnableFunctionInfo As DataObjectV65.Device.AdminInfo.CEnableFunctionInfo) As Boolean

            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            ' This method has no Try. Apart from a missing root, which returns False, every
            ' failure below throws to the caller.
            node = updateMessage.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)
            If node Is Nothing Then
                Return False
            End If

            ' DeviceSerialNumber is required; without its text node, .Value on Nothing throws.
            EnableFunctionInfo.DeviceSerialNumber = updateMessage.SelectSingleNode("//DeviceSerialNumber/text()").Value

            ' A new list replaces the old one, so earlier entries are discarded. If the message
            ' has no FunctionStatus elements, the list ends up empty.
            EnableFunctionInfo.FunctionStatusList = New DataObjectV65.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
            Dim FunctionStatus As DataObjectV65.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
            Dim FunctionStatusNode As XmlNode
            Dim FunctionStatusNodeList As XmlNodeList
            Dim i As Integer
            i = 0
            ' The leading // selects FunctionStatus entries under any FunctionStatusList in the
            ' document, in document order.
            FunctionStatusNodeList = updateMessage.SelectNodes("//FunctionStatusList/FunctionStatus")
            For Each FunctionStatusNode In FunctionStatusNodeList
                FunctionStatus = New DataObjectV65.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
                ' Because the path begins with //, SelectNodes searches the whole document, not
                ' just FunctionStatusNode. Item(i) then picks the i-th FunctionCode in document
                ' order, which belongs to this entry only if every FunctionStatus has exactly one
                ' non-empty FunctionCode and one non-empty Status. For three entries, i runs 0, 1,
                ' 2, pairing the first code with the first status, and so on.
                FunctionStatus.FunctionCode = FunctionStatusNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(i).Value
                FunctionStatus.Status = FunctionStatusNode.SelectNodes("//FunctionStatus/Status/text()").Item(i).Value
                EnableFunctionInfo.FunctionStatusList.Add(FunctionStatus.Copy())
                i = i + 1
            Next
            ' 成功
            Return True
        End Function

#End Region

#Region "Set Address Setting"

        ''' <summary>
        ''' Security情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="Security">Security データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetSecuritySetting(ByVal xmlMessage As String, _
                                                           ByVal MessageNamespace As String, _
                                                           ByRef Security As DataObjectV65.Device.AdminSetting.Permanent.CSecurity) As Boolean


            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            ' As in SetAuthCapability, any exception here ends with False through the fall-through
            ' after Catch. Fields assigned before the failure stay set on Security.
            Try

                ' Only the presence of a Security element is checked. Every value below comes from
                ' the first Security element anywhere in the document.
                node = updateMessage.SelectSingleNode("//Security")
                If node Is Nothing Then
                    Return False
                End If

                '/// SecurityLevel要素
                With Security
                    ' SecurityLevel, HddOverwriteErase, AdminSettingLevel, PasswordAgreement,
                    ' HddEncipher, CopyGuardEnable and PasswordCopyEnable are read without a
                    ' check, so they are mandatory: if any is missing, .Value on Nothing throws
                    ' and the call returns False. The other elements are optional and leave the
                    ' existing value in place when absent.
                    .SecurityLevel = updateMessage.SelectSingleNode("//Security/SecurityLevel/text()").Value
                    Debug.Print(".SecurityLevel:{0}", .SecurityLevel)

                    '/// HddOverwriteErase要素
                    .HddOverwriteErase = updateMessage.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                    Debug.Print(".HddOverwriteErase:{0}", .HddOverwriteErase)

                    '/// AdminSettingLevel要素
                    .AdminSettingLevel = updateMessage.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                    Debug.Print(".AdminSettingLevel:{0}", .AdminSettingLevel)

                    '/// PasswordAgreement要素
                    .PasswordAgreement = updateMessage.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                    Debug.Print(".PasswordAgreement:{0}", .PasswordAgreement)

                    '/// HddEncipher要素
                    .HddEncipher = updateMessage.SelectSingleNode("//Security/HddEncipher/text()").Value
                    Debug.Print(".HddEncipher:{0}", .HddEncipher)

                    '/// MinPasswordLength要素
                    node = updateMessage.SelectSingleNode("//Security/MinPasswordLength/text()")
                    ' MinPasswordLength is the only optional element with a fallback. When it is
                    ' absent, the property is set to "8" rather than keeping its previous value.
                    If node Is Nothing Then
                        .MinPasswordLength = "8"
                    Else
                        .MinPasswordLength = updateMessage.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                    End If
                    Debug.Print(".MinPasswordLength:{0}", .MinPasswordLength)

                    '/// HddLogEncipherPassword要素
                    node = updateMessage.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                    If node IsNot Nothing Then
                        .HddLogEncipherPassword = node.Value
                    End If

                    '/// LogTakingOutPermission要素
                    node = updateMessage.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                    If node IsNot Nothing Then
                        .LogTakingOutPermission = node.Value
                        Debug.Print(".LogTakingOutPermission:{0}", .LogTakingOutPermission)
                    End If

                    '/// CopyGuardEnable要素
                    .CopyGuardEnable = updateMessage.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                    Debug.Print(".CopyGuardEnable:{0}", .CopyGuardEnable)

                    '/// PasswordCopyEnable要素
                    .PasswordCopyEnable = updateMessage.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                    Debug.Print(".PasswordCopyEnable:{0}", .PasswordCopyEnable)

                    '/// FipsModeEnable要素
                    node = updateMessage.SelectSingleNode("//Security/FipsModeEnable/text()")
                    If node IsNot Nothing Then
                        .FipsModeEnable = node.Value
                        Debug.Print(".FipsModeEnable:{0}", .FipsModeEnable)
                    End If

                    '/// SendOperatorLog要素
                    node = updateMessage.SelectSingleNode("//Security/SendOperatorLog/text()")
                    If node IsNot Nothing Then
                        .SendOperatorLog = node.Value
                        Debug.Print(".SendOperatorLog:{0}", .SendOperatorLog)
                    End If

                    '/// SslCertificate要素
                    node = updateMessage.SelectSingleNode("//Security/SslCertificate/text()")
                    If node IsNot Nothing Then
                        .SslCertificate = updateMessage.SelectSingleNode("//Security/SslCertificate/text()").Value
                        Debug.Print(".SslCertificate:{0}", .SslCertificate)
                    End If

                    '/// InspectLog要素
                    node = updateMessage.SelectSingleNode("//Security/InspectLog/Enable/text()")
                    ' Security.InspectLog and Security.HoldBoxJob must already be non-Nothing,
                    ' because their fields are set on them directly and only when the matching
                    ' text is present.
                    If node IsNot Nothing Then
                        .InspectLog.Enable = node.Value
                        Debug.Print(".InspectLog.Enable:{0}", .InspectLog.Enable)
                    End If
                    node = updateMessage.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                    If node IsNot Nothing Then
                        .InspectLog.OverWrite = node.Value
                        Debug.Print(".InspectLog.OverWrite:{0}", .InspectLog.OverWrite)
                    End If

                    '/// HoldBoxJob要素
                    node = updateMessage.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                    If node IsNot Nothing Then
                        .HoldBoxJob.Enable = node.Value
                        Debug.Print(".HoldBoxJob.Enable:{0}", .HoldBoxJob.Enable)
                    End If
                    node = updateMessage.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                    If node IsNot Nothing Then
                        .HoldBoxJob.PrintAndDelete = node.Value
                        Debug.Print(".HoldBoxJob.PrintAndDelete:{0}", .HoldBoxJob.PrintAndDelete)
                    End If
                    node = updateMessage.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                    If node IsNot Nothing Then
                        .HoldBoxJob.PrintAndDelete = node.Value
                        Debug.Print(".HoldBoxJob.PrintAndDelete:{0}", .HoldBoxJob.PrintAndDelete)
                    End If

                    '/// BoxCreatePermission要素
                    node = updateMessage.SelectSingleNode("//Security/BoxCreatePermission/text()")
                    If node IsNot Nothing Then
                        .BoxCreatePermission = node.Value
                        Debug.Print(".BoxCreatePermission:{0}", .BoxCreatePermission)
                    End If

                    '/// SecurePrintLimited要素
                    node = updateMessage.SelectSingleNode("//Security/SecurePrintLimited/text()")
                    If node IsNot Nothing Then
                        .SecurePrintLimited = node.Value
                        Debug.Print(".SecurePrintLimited:{0}", .SecurePrintLimited)
                    End If

                    '/// PkiMode
                    node = updateMessage.SelectSingleNode("//Security/PkiMode/text()")
                    If node IsNot Nothing Then
                        .PkiMode = node.Value
                        Debug.Print(".PkiMode:{0}", .PkiMode)
                    End If

                    '/// ImageLogSendMode
                    node = updateMessage.SelectSingleNode("//Security/ImageLogSendMode/text()")
                    If node IsNot Nothing Then
                        .ImageLogSendMode = node.Value
                        Debug.Print(".ImageLogSendMode:{0}", .ImageLogSendMode)
                    End If

                    '/// DeleteGenFormatInterval
                    node = updateMessage.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                    If node IsNot Nothing Then
                        .DeleteGenFormatInterval = node.Value
                        Debug.Print(".DeleteGenFormatInterval:{0}", .DeleteGenFormatInterval)
                    End If

                End With

                ' 成功
                Return True

            Catch ex As Exception
                ' 処理なし
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Admin情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="Admin">Admin データクラス</param>
        ''' <returns>データ変換結果[成功:True / 失敗:False]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                                                                  ByVal MessageNamespace As String, _
                                                                  ByRef Admin As DataObjectV65.Device.AdminSetting.Permanent.CAdmin) As Boolean


            ' メッセージ
            Dim updateMessage As XmlDocument = New XmlDocument
            updateMessage.XmlResolver = Nothing
            updateMessage.LoadXml(xmlMessage)

            ' 名前空間設定
            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(updateMessage.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            Try

                ' Admin values are read from unqualified elements, so the caller's namespace plays
                ' no part in these lookups.
                node = updateMessage.SelectSingleNode("//Admin")
                If node Is Nothing Then
                    Return False
                End If

                ' Address, InternalTelephone and Name are each set only when their element exists,
                ' so omitted elements keep their previous values. An element that exists but is
                ' empty has no text node, and isNullStr then receives Nothing.
                With Admin
                    '/// Address要素
                    node = updateMessage.SelectSingleNode("//Admin/Address")
                    If node IsNot Nothing Then
                        .Address = isNullStr(updateMessage.SelectSingleNode("//Admin/Address/text()", nsmgr))
                        Debug.Print(".Address:{0}", .Address)
                    End If
                    '/// InternalTelephone要素
                    node = updateMessage.SelectSingleNode("//InternalTelephone")
                    ' This presence check looks for InternalTelephone anywhere in the document,
                    ' while the value itself is read from under Admin.
                    If node IsNot Nothing Then
                        .InternalTelephone = isNullStr(updateMessage.SelectSingleNode("//Admin/InternalTelephone/text()", nsmgr))
                        Debug.Print(".InternalTelephone:{0}", .InternalTelephone)
                    End If
                    '/// Name要素
                    node = updateMessage.SelectSingleNode("//Admin/Name")
                    If node IsNot Nothing Then
                        .Name = isNullStr(updateMessage.SelectSingleNode("//Admin/Name/text()", nsmgr))
                        Debug.Print(".Name:{0}", .Name)
                    End If

                End With

                ' 成功
                Return True

            Catch ex As Exception
                ' 処理なし
                node = Nothing
            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
