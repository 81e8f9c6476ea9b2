' Parses device response messages (XML strings) into the DataObjectV55 setting objects the caller
' passes in by reference, with one Shared function per setting group. Each function loads its own
' XmlDocument from the string, so the functions share no state and can be called in any order.
' Most lookups use unprefixed "//Name" paths, which match only elements in no namespace.
' MessageNamespace matters only where a query uses the "m" prefix. A function returns False when a
' required element is missing or, in functions with a Try block, when an exception is caught.
' Elements a function treats as optional leave the caller's existing values in place.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DATAOBJECT = DRADEVIO.bt.psa.v4.DataObject
Imports System.Xml.XPath


Namespace Utility
Partial Public Class CMessageUtility

#Region "Parser"

#Region "Device"
    'System.Xml.XmlNoteがnullの場合、それは指定されていないかを表す
    'ただし、XML Schemaに載っていない
    '  DOM自体へのアクセスができないため、setはfalseとする
    '値がなかった場合は、指定するしないは自由ということ
#Region "4Parameters"
    ''' <summary>
    ''' Fills the four WebService sub-objects and the DPWS extension settings of the caller's
    ''' DeviceNetworkSetting. Each sub-object section is deserialized only when its element appears,
    ''' so a section missing from the message keeps the caller's value. There is no Try block, so
    ''' errors from LoadXml, the serializer or the proxy lookups reach the caller.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef DeviceNetworkSetting As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ' The "m" prefix is registered, but no query in this function uses it or passes ns.
        ns.AddNamespace("m", MessageNamespace)
        Dim node As System.Xml.XmlNode

        'PANELのMessageオリジナルは小文字スタートであるが
        'パーサではすべて大文字スタートにしているつもり

        Dim serializer As Serialization.XmlSerializer
        Dim inst As Object

        '#WebService
        node = xmlDoc.SelectSingleNode("//WebService")
        ' "//" searches the whole document, so the first WebService element at any depth is used
        ' and any later one is ignored.
        If Not node Is Nothing Then
            serializer = New Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.Parameter.CWebService))
            ' The serializer reads only this element's OuterXml, so the element name must match
            ' the root that CWebService expects; a mismatch raises InvalidOperationException,
            ' which is not caught here.
            inst = serializer.Deserialize(New StringReader(node.OuterXml))
            If Not inst Is Nothing Then
                ' The whole WebService object is replaced rather than merged, so fields missing
                ' from the element take whatever a freshly deserialized CWebService holds.
                DeviceNetworkSetting.WebService.WebService = CType(inst, Device.AdminSetting.Network.Parameter.CWebService)
            Else
                ' Returning here skips the remaining sections, but sections already assigned above
                ' stay assigned in the caller's object.
                Return False
            End If
        End If
        node = Nothing

        ' Same pattern as WebService: deserialized and stored only when the element is present.
        node = xmlDoc.SelectSingleNode("//ScanService")
        If Not node Is Nothing Then
            serializer = New Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.Parameter.CScanService))
            inst = serializer.Deserialize(New StringReader(node.OuterXml))
            If Not inst Is Nothing Then
                DeviceNetworkSetting.WebService.ScanService = CType(inst, Device.AdminSetting.Network.Parameter.CScanService)
            Else
                Return False
            End If
        End If
        node = Nothing

        node = xmlDoc.SelectSingleNode("//PrintService")
        If Not node Is Nothing Then
            serializer = New Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.Parameter.CPrintService))
            inst = serializer.Deserialize(New StringReader(node.OuterXml))
            If Not inst Is Nothing Then
                DeviceNetworkSetting.WebService.PrintService = CType(inst, Device.AdminSetting.Network.Parameter.CPrintService)
            Else
                Return False
            End If
        End If
        node = Nothing

        ' Same pattern again; the fully qualified serializer type here is the same class as the
        ' shorter form used above.
        node = xmlDoc.SelectSingleNode("//DistributedScanSetting")
        If Not node Is Nothing Then
            serializer = New System.Xml.Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
            inst = serializer.Deserialize(New StringReader(node.OuterXml))
            If Not inst Is Nothing Then
                DeviceNetworkSetting.WebService.DistributedScanSetting = CType(inst, Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
            Else
                Return False
            End If
        End If
        node = Nothing

        node = xmlDoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
        If Not node Is Nothing Then
            ' InnerText joins the text of all descendants, so Enable receives the raw string
            ' exactly as sent. With Option Strict Off, it is converted implicitly to the
            ' property's type.
            DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = node.InnerText
        End If
        node = Nothing

        Dim nodes As XmlNodeList

        Dim oProxySetting As Device.AdminSetting.Network.Parameter.CProxySetting

        With DeviceNetworkSetting.WebService.DpwsExtensionSetting
            Dim cnt As Integer = 0
            Dim xmlDocProxy As XmlDocument = New XmlDocument

            Dim i As Integer

            'msgの数分でなくて3つのはずなので　初期化する
            i = 0
            ' Clearing and then adding three entries gives a fixed-size list with Index "1", "2"
            ' and "3", whatever number of proxies the message carries. For example, i = 0 gives
            ' Index "1" and i = 2 gives "3".
            .ProxySettingList.ItemClear()

            For i = 0 To 3 - 1

                oProxySetting = New Device.AdminSetting.Network.Parameter.CProxySetting
                With oProxySetting
                    .Index = (i + 1).ToString
                End With
                '子もいれる
                .ProxySettingList.Add(oProxySetting)

            Next i

            ' Proxies are matched to list entries by their order in the document, not by their
            ' Index value.
            nodes = xmlDoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")

            For Each node In nodes

                ' Loading the proxy as its own document makes the "//ProxySetting/..." paths below
                ' read only this proxy's children. Run against xmlDoc, they would return the first
                ' proxy's values every time.
                xmlDocProxy.LoadXml(node.OuterXml)

                ' All five children are required: a missing one gives Nothing, and .InnerText then
                ' throws. The message's Index overwrites the preset one. Example: one ProxySetting
                ' with Index 2 sets entry 0 to Index "2", while entries 1 and 2 keep their presets
                ' "2" and "3".
                .ProxySettingList.Item(cnt).Index = xmlDocProxy.SelectSingleNode("//ProxySetting/Index").InnerText
                .ProxySettingList.Item(cnt).Ssl = xmlDocProxy.SelectSingleNode("//ProxySetting/Ssl").InnerText
                .ProxySettingList.Item(cnt).Address = xmlDocProxy.SelectSingleNode("//ProxySetting/Address").InnerText
                .ProxySettingList.Item(cnt).PortNo = xmlDocProxy.SelectSingleNode("//ProxySetting/PortNo").InnerText
                .ProxySettingList.Item(cnt).Directory = xmlDocProxy.SelectSingleNode("//ProxySetting/Directory").InnerText

                cnt = cnt + 1

            Next node

        End With

        ' Also True when none of the sections is present; False comes only from a Nothing result
        ' of a deserializer.
        Return True

    End Function

    ''' <summary>
    ''' Replaces the caller's SingleSignOnService with the deserialized element. The message must
    ''' contain a SingleSignOnService element: when it is absent, node is Nothing and node.OuterXml
    ''' throws to the caller, because there is no Try block here.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef DeviceNetworkSetting As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        'MSG 2015 7 3 は Simplexmlrpc

        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        Dim serializer As Serialization.XmlSerializer
        Dim inst As Object

        '#SingleSignOnService
        node = xmlDoc.SelectSingleNode("//SingleSignOnService")
        serializer = New Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CSingleSignOnService))

        inst = serializer.Deserialize(New StringReader(node.OuterXml))
        If Not inst Is Nothing Then
            DeviceNetworkSetting.SingleSignOnService = CType(inst, Device.AdminSetting.Network.CSingleSignOnService)
        Else
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Deserializes WindowsNetwork into the caller's object, then overwrites selected Wins, server
    ''' and scan values from the raw text and rebuilds the WINS server list. Every exception is
    ''' caught and becomes False, including the one raised when the WindowsNetwork element is
    ''' missing.
    ''' </summary>
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef DeviceNetworkSetting As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        '#WindowsNetwork
        Dim node As System.Xml.XmlNode

        node = xmlDoc.SelectSingleNode("//WindowsNetwork")

        Dim serializer As Serialization.XmlSerializer
        Dim inst As Object

        Dim cnt As Integer

        cnt = 0
        Try
            serializer = New Serialization.XmlSerializer(GetType(Device.AdminSetting.Network.CWindowsNetwork))
            ' When node is Nothing this line throws NullReferenceException, and the Catch turns
            ' that into False.
            inst = serializer.Deserialize(New StringReader(node.OuterXml))
            If Not inst Is Nothing Then
                ' Replaces the caller's WindowsNetwork, so the With blocks below write into this
                ' newly deserialized object.
                DeviceNetworkSetting.WindowsNetwork = CType(inst, Device.AdminSetting.Network.CWindowsNetwork)

                '#Wins
                With DeviceNetworkSetting.WindowsNetwork.Wins

                    ' Although called on node, a path that starts with "//" searches the whole
                    ' document. A value overwrites the deserialized one only when its text node
                    ' exists, so an empty element leaves the deserialized value unchanged.
                    If Not node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", ns) Is Nothing Then
                        .AutoObtainSetting = node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", ns).Value
                    End If

                    If Not node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", ns) Is Nothing Then
                        .Enable = node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", ns).Value
                    End If

                    If Not node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", ns) Is Nothing Then
                        .NodeType = node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", ns).Value
                    End If

                    Dim oWins As Device.AdminSetting.Network.Parameter.CWinsServer

                    Dim serverNode As System.Xml.XmlNode
                    Dim nodes As XmlNodeList
                    ' These Server nodes come from the whole document, not only from the node
                    ' found above.
                    nodes = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                    ' Discards the server list that deserialization produced, so the list holds
                    ' only the entries built below.
                    .WinsServerList = Nothing
                    .WinsServerList = New Device.AdminSetting.Network.Parameter.CWinsServerList

                    For Each serverNode In nodes

                        oWins = New Device.AdminSetting.Network.Parameter.CWinsServer
                        ' The paths are relative, so they read only the children of this Server.
                        oWins.Index = isNullStr(serverNode.SelectSingleNode("Index/text()", ns))
                        oWins.IpAddress = isNullStr(serverNode.SelectSingleNode("IpAddress/text()", ns))
                        ' Priority is optional; when it is absent, the new CWinsServer keeps its
                        ' default Priority.
                        If Not serverNode.SelectSingleNode("Priority/text()", ns) Is Nothing Then
                            oWins.Priority = isNullStr(serverNode.SelectSingleNode("Priority/text()", ns))
                        End If


                        .WinsServerList.Add(oWins.Copy)

                        ' cnt counts the servers taken from the message and is the starting point
                        ' of the padding loop below.
                        cnt = cnt + 1

                    Next serverNode

                    'mini約  2  Nothing　（固定）で追加 
                    For cnt = cnt To 2 - 1

                        ' The padding ensures the list has at least two entries. Example: one
                        ' Server leaves cnt = 1, so the loop runs once and adds one empty server.
                        ' With three servers, the loop from 3 to 1 does not run and the list keeps
                        ' its three entries.
                        oWins = New Device.AdminSetting.Network.Parameter.CWinsServer
                        .WinsServerList.Add(oWins.Copy)

                    Next cnt

                End With


                '■Server
                '   共通項目
                With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting

                    ' The XML element is ServerSetting, but its values are written into
                    ' SmbServerSetting. Each value is applied only when its text exists.
                    If Not node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", ns) Is Nothing Then
                        .ServerCommon.SmbServer = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", ns).Value
                    End If

                    If Not node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", ns) Is Nothing Then
                        .ServerCommon.SmbProtocol = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", ns).Value
                    End If


                    ''ファイル共有環境設定
                    ''  SmbFileSharing
                    If Not node.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", ns) Is Nothing Then
                        .FileSharingSetting.SmbFileSharing = node.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", ns).Value
                    End If

                End With


                '■スキャン機能
                '   Smb 認証設定

                'NtlmSetting
                If node.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", ns) Is Nothing Then

                    ' Fallback: the SmbSetting text is copied into NtlmSetting only when the
                    ' message has no NtlmSetting text. When NtlmSetting text is present, the
                    ' deserialized value stands.
                    If Not node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", ns) Is Nothing Then
                        With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                            .NtlmSetting = node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", ns).Value
                        End With
                    End If

                End If

                ' Returns True once deserialization succeeds; the optional overrides above never
                ' cause False.
                Return True

            Else
                Return False
            End If


        Catch e As Exception
            Return False
        Finally
            ' Finally runs on every return path, including the Return statements inside the Try.
            serializer = Nothing
            inst = Nothing
        End Try

    End Function

    'UserAuth
    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef AuthCapability As DataObjectV55.Device.UserAuth.CAuthCapability) As Boolean

        ' Checks that the message is an AppResGetAuthCapability response and copies MaxEntry into
        ' the caller's object.
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        Try

            ' This is the only query here that uses the "m" prefix, so the response element must
            ' be in MessageNamespace. An element with the same name but no namespace fails the
            ' check and gives False.
            node = xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", ns)
            If node Is Nothing Then
                Return False
            End If

            ' MaxEntry is queried without a prefix, so it must be an element in no namespace. If
            ' it is absent, .Value on Nothing throws, and the Catch below lets the function reach
            ' End Function with no Return, which yields the Boolean default False.
            AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value
            Return True

        Catch e As Exception
            node = Nothing
        End Try

    End Function

    '現状　Deviceのみから取得
    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef EnableFunctionInfo As DataObjectV55.Device.AdminInfo.CEnableFunctionInfo) As Boolean

        ' Copies the device serial number and the list of function codes and statuses from an
        ' AppResGetEnableFunctionInfo response. There is no Try block, so a missing required
        ' element throws to the caller.
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        ' The response element must be in MessageNamespace because the query uses the "m" prefix.
        ' The child elements below are looked up without a namespace.
        node = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", ns)
        If node Is Nothing Then
            Return False
        End If

        ' DeviceSerialNumber is required; the first one anywhere in the document is used.
        EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

        ' A new list replaces the caller's, so entries from an earlier call do not remain.
        EnableFunctionInfo.FunctionStatusList = New Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

        Dim cnt As Integer = 0

        For Each node In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")

            Dim oFunctionStatus As New DataObjectV55.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus

            ' A path starting with "//" searches the whole document even when called on node, and
            ' Item(cnt) picks the match at the position of the current FunctionStatus. Example:
            ' the third FunctionStatus (cnt = 2) reads the third FunctionCode text in the
            ' document.
            oFunctionStatus.FunctionCode = node.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(cnt).Value
            oFunctionStatus.Status = node.SelectNodes("//FunctionStatus/Status/text()").Item(cnt).Value
            EnableFunctionInfo.FunctionStatusList.Add(oFunctionStatus.Copy)

            cnt = cnt + 1

        Next node

        Return True

    End Function

    ''' <summary>
    ''' Copies the Security settings into the caller's object. SecurityLevel, HddOverwriteErase,
    ''' AdminSettingLevel, PasswordAgreement, HddEncipher, CopyGuardEnable and PasswordCopyEnable
    ''' are required. Every other field is applied only when present.
    ''' </summary>
    Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef Security As DataObjectV55.Device.AdminSetting.Permanent.CSecurity) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        Try

            ' With no Security element anywhere, the function returns False and leaves the
            ' caller's object untouched.
            node = xmlDoc.SelectSingleNode("//Security")
            If node Is Nothing Then
                Return False
            End If

            ' A missing required field makes .Value throw. The fields assigned before it stay in
            ' the caller's object, and the function ends with False.
            Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
            Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
            Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
            Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
            Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value

            node = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()")
            'SVまだ実装されてない場合
            If node Is Nothing Then
                ' Callers always receive a MinPasswordLength, with "8" used when the message omits
                ' it.
                Security.MinPasswordLength = "8"
            Else
                Security.MinPasswordLength = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
            End If

            ' From here on, each optional field keeps the caller's previous value when its text
            ' node is absent.
            node = xmlDoc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
            If Not node Is Nothing Then
                Security.HddLogEncipherPassword = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
            If Not node Is Nothing Then
                Security.LogTakingOutPermission = node.Value
            End If


            ' These two reads are required, like the first five, and are unguarded.
            Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
            Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value


            node = xmlDoc.SelectSingleNode("//Security/FipsModeEnable/text()")
            If Not node Is Nothing Then
                Security.FipsModeEnable = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/SendOperatorLog/text()")
            If Not node Is Nothing Then
                Security.SendOperatorLog = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
            If Not node Is Nothing Then
                Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
            End If

            '■InspectLog 機能検査ログ設定
            'Enable：Enable/Disable
            'OverWrite：Enable/Disable

            node = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
            If Not node Is Nothing Then
                Security.InspectLog.Enable = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
            If Not node Is Nothing Then
                Security.InspectLog.OverWrite = node.Value
            End If


            '■HoldBoxJob	セキュリティーBOXのJOB強制削除設定
            'Enable：Prohibit/CodeDelete/PrintAndDelete
            'PrintAndDelete：Prohibit/Enable/

            node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
            If Not node Is Nothing Then
                Security.HoldBoxJob.Enable = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
            If Not node Is Nothing Then
                Security.HoldBoxJob.PrintAndDelete = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
            If Not node Is Nothing Then
                Security.HoldBoxJob.PrintAndDelete = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/BoxCreatePermission/text()")
            If Not node Is Nothing Then
                Security.BoxCreatePermission = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/SecurePrintLimited/text()")
            If Not node Is Nothing Then
                Security.SecurePrintLimited = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/PkiMode/text()")
            If Not node Is Nothing Then
                Security.PkiMode = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/ImageLogSendMode/text()")
            If Not node Is Nothing Then
                Security.ImageLogSendMode = node.Value
            End If

            node = xmlDoc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
            If Not node Is Nothing Then
                Security.DeleteGenFormatInterval = node.Value
            End If

            ' Reached only when every required field was present.
            Return True

        Catch e As Exception
            ' After the Catch, the function reaches End Function without a Return and so yields
            ' False.
            node = Nothing
        End Try


    End Function

    'DeviceAdminInfoのAdmin設定
    Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef Admin As DataObjectV55.Device.AdminSetting.Permanent.CAdmin) As Boolean

        ' Copies Address, InternalTelephone and Name from the Admin element. Each field is written
        ' only when the element test before it succeeds, and the function returns False when there
        ' is no Admin element.
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        Try

            node = xmlDoc.SelectSingleNode("//Admin")
            If node Is Nothing Then
                Return False
            End If

            node = xmlDoc.SelectSingleNode("//Admin/Address")
            If Not node Is Nothing Then
                ' An empty Address element has no text node, so isNullStr then receives Nothing.
                Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", ns))
            End If

            node = xmlDoc.SelectSingleNode("//InternalTelephone")
            If Not node Is Nothing Then
                Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", ns))
            End If

            ' Name follows the same rule as Address: it is written only when the Name element
            ' exists under Admin.
            node = xmlDoc.SelectSingleNode("//Admin/Name")
            If Not node Is Nothing Then
                Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", ns))
            End If

            ' True as long as the Admin element exists; missing fields keep the caller's values.
            Return True

        Catch e As Exception
            node = Nothing
        End Try

    End Function

    'DeviceAdminInfoのPanel設定
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
    ByRef Panel As DataObjectV55.Device.AdminSetting.Permanent.CPanel) As Boolean

        ' Copies the operation panel settings. Six top-level fields are required; each group after
        ' them is applied only when its group element exists.
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim ns As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        node = xmlDoc.SelectSingleNode("//Panel")

        Try

            node = xmlDoc.SelectSingleNode("//Panel")
            ' With no Panel element, the function returns False and changes nothing.
            If node Is Nothing Then
                Return False
            End If

            ' All six fields are read unguarded. A missing one throws, the fields assigned before
            ' it remain, and the Catch leads to False.
            Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", ns).Value
            Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", ns).Value
            Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", ns).Value
            Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", ns).Value
            Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", ns).Value
            Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", ns).Value

            '■AutoReset	各機能の自動リセット設定
            '　Copy：Enable/Disable/Copy
            '　Box：Enable/Disable/Copy
            '　Fax：Enable/Disable/Copy
            '　Scan：Enable/Disable/Copy

            node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
            ' Once an AutoReset group element exists, both its Enable and Time are required; a
            ' missing one throws and ends the function with False.
            If Not node Is Nothing Then
                ' The XML Copy element maps to the CopyInfo property.
                Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", ns).Value
                Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", ns).Value
            End If

            node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
            If Not node Is Nothing Then
                Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", ns).Value
                Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", ns).Value
            End If

            node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
            If Not node Is Nothing Then
                Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", ns).Value
                Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", ns).Value
            End If

            node = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
            If Not node Is Nothing Then
                Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", ns).Value
                Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", ns).Value
            End If


            '■Faxハードキー表示設定
            '■ FaxDisplay
            '　AddressType：Display/NotDisplay
            '　AutoChangeReceiveDisplay：Enable/Disable
            '　AutoChangeSendDisplay：Enable/Disable
            '　Display：Display/NotDisplay
            '　Page：2/3（ページ数）
            '　SearchKey：Enable/Disable
            '　WellUse：Enable/Disable

            node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
            ' Inside FaxDisplay, unlike AutoReset, each child is optional and is skipped when its
            ' text is missing.
            If Not node Is Nothing Then

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.AddressType = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.AutoChangeReceiveDisplay = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.AutoChangeSendDisplay = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.Display = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.Page = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.SearchKey = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                If Not node Is Nothing Then Panel.FaxDisplay.WellUse = node.Value

            End If

            '■初期モード
            '■InitialMode
            '　Copy：Manual/Continuous
            '　Fax：Normal/Continuous
            '　Scan：Normal/Continuous

            node = xmlDoc.SelectSingleNode("//Panel/InitialMode")
            If Not node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                ' As in AutoReset, the Copy element maps to CopyInfo.
                If Not node Is Nothing Then Panel.InitialMode.CopyInfo = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                If Not node Is Nothing Then Panel.InitialMode.Fax = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                If Not node Is Nothing Then Panel.InitialMode.Scan = node.Value
            End If

            '■NextJobReset	ジョブ終了後の自動クリア設定
            '　Direction：Enable/Disable
            '　Send：Enable/Disable
            '　Staple：Enable/Disable
            node = xmlDoc.SelectSingleNode("//Panel/NextJobReset")
            ' Each of Direction, Send and Staple is optional once NextJobReset is present.
            If Not node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                If Not node Is Nothing Then Panel.NextJobReset.Direction = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                If Not node Is Nothing Then Panel.NextJobReset.Send = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                If Not node Is Nothing Then Panel.NextJobReset.Staple = node.Value
            End If


            '■ScanDisplay	スキャンハードキー表示設定
            '　AddressTypeDisplay：Display/NotDisplay
            '　Display：Display/NotDisplay
            '　Page：2/3（ページ数）
            '　SearchKey：Enable/Disable
            '　WellUse：Enable/Disable
            node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay")
            ' Same optional-field rule as FaxDisplay; AddressTypeDisplay is the name used here,
            ' while FaxDisplay uses AddressType.
            If Not node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                If Not node Is Nothing Then Panel.ScanDisplay.AddressTypeDisplay = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                If Not node Is Nothing Then Panel.ScanDisplay.Display = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                If Not node Is Nothing Then Panel.ScanDisplay.Page = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                If Not node Is Nothing Then Panel.ScanDisplay.SearchKey = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                If Not node Is Nothing Then Panel.ScanDisplay.WellUse = node.Value
            End If

            '■SystemAutoReset	システム自動リセット設定
            '　DefaultInfo：Enable/Disable
            '　Enable：Enable/Disable
            '　Time：Time値(10～900秒)

            node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
            If Not node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                If Not node Is Nothing Then Panel.SystemAutoReset.DefaultInfo = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                If Not node Is Nothing Then Panel.SystemAutoReset.Enable = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                ' Time is stored as the text received, without conversion.
                If Not node Is Nothing Then Panel.SystemAutoReset.Time = node.Value
            End If

            ''ApplicationKey
            node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey")
            ' The three key and application ID pairs are read independently, so a message can set
            ' a key without its ID or the reverse.
            If Not node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                If Not node Is Nothing Then Panel.ApplicationKey.Key1 = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                If Not node Is Nothing Then Panel.ApplicationKey.ApplicationId1 = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                If Not node Is Nothing Then Panel.ApplicationKey.Key2 = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                If Not node Is Nothing Then Panel.ApplicationKey.ApplicationId2 = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                If Not node Is Nothing Then Panel.ApplicationKey.Key3 = node.Value

                node = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                If Not node Is Nothing Then Panel.ApplicationKey.ApplicationId3 = node.Value
            End If

            ' Reached only when the six required fields and every complete AutoReset group were
            ' read without error.
            Return True

        Catch e As Exception
            ' After the Catch, the function reaches End Function without a Return and yields
            ' False.
            node = Nothing
        End Try

    End Function

#End Region

#End Region


#Region "Utilities"
#End Region

#End Region


End Class
End Namespace
