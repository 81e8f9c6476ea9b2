' Turns device XML reply messages into the settings objects the caller passes in by reference:
' network services, single sign-on, Windows networking, authentication capability,
' enabled-function info, security, administrator contact and operation-panel settings. Each Shared
' function loads its own message string into a fresh XmlDocument with external resolution off,
' binds the prefix "m" to the supplied namespace, finds its section and copies values into the
' ByRef object before returning a Boolean. The network functions deserialize whole sections with
' XmlSerializer and then patch or rebuild some members by XPath, while the security, admin and
' panel functions read text nodes one by one and guard the optional ones. The functions share no
' state and need no call order. Because the target object is changed in place as values are read,
' a False result or an exception can leave it partly updated.
Imports System.Xml
Imports System.Xml.Schema

Imports System.IO
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Base
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace Utility

''' <summary>
''' メッセージからオブジェクトを作成
''' </summary>
''' <remarks></remarks>
Partial Public Class CMessageUtility

#Region "Device Admin Setting (Function Setting)"
    ''' <summary>
    ''' デバイスネットワーク設定を設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ</param>
    ''' <param name="MessageNamespace">メッセージ網羅</param>
    ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定アウトプット</param>
    ''' <returns>結果</returns>
    ''' <remarks>Nativeメッセージ　アウトプット</remarks>
    Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        ' Fills DeviceNetworkSetting.WebService in stages: four sub-sections deserialized whole,
        ' the DPWS Enable flag copied as text, then the proxy list rebuilt. A stage is skipped
        ' when its element is absent, which leaves that part of the ByRef object as it was. A
        ' Nothing result from a deserialization returns False at once, with the earlier stages
        ' already applied. There is no Try here, so parse, serializer and missing-node exceptions
        ' reach the caller.
        Dim xdMessage As XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim objSingleSetting As Object
        Dim xmlWebService As XmlNode
        Dim xmlScanService As XmlNode
        Dim xmlPrintService As XmlNode
        Dim xmlDistributedScanSetting As XmlNode
        Dim xmlEnable As XmlNode
        Dim intLoop As Integer
        Dim xmlProxySetting As XmlNode
        Dim xmldocProxySetting As System.Xml.XmlDocument
        Dim serializer As System.Xml.Serialization.XmlSerializer
        Dim pdsProxySetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CProxySetting

        xdMessage = New XmlDocument
        ' With XmlResolver set to Nothing, LoadXml does not fetch external DTDs or entities named
        ' by the message. Malformed text makes LoadXml throw XmlException, which leaves this
        ' method unhandled.
        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        ' Namespaceマネージャ
        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        ' This method's XPath queries use no prefix. In XPath 1.0 an unprefixed name matches only
        ' elements in no namespace, so the "m" binding does not affect them.
        nsmgr.AddNamespace("m", MessageNamespace)

        ' DeviceNetworkSetting.WebService
        xmlWebService = xdMessage.SelectSingleNode("//WebService")
        If Not xmlWebService Is Nothing Then
            ' A serializer is built for each target type. Deserialize throws
            ' InvalidOperationException when the fragment's root element is not the one the type's
            ' XML mapping expects.
            serializer = _
             New System.Xml.Serialization.XmlSerializer( _
             GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CWebService))
            ' OuterXml includes the element's own tag, so the fragment handed to the serializer
            ' has the root element it reads first.
            objSingleSetting = serializer.Deserialize(New StringReader(xmlWebService.OuterXml))
            If Not objSingleSetting Is Nothing Then
                DeviceNetworkSetting.WebService.WebService = _
                    CType(objSingleSetting, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CWebService)
            Else
                Return False
            End If
        End If
        ' DeviceNetworkSetting.ScanService
        xmlScanService = xdMessage.SelectSingleNode("//ScanService")
        If Not xmlScanService Is Nothing Then
            serializer = _
             New System.Xml.Serialization.XmlSerializer( _
             GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CScanService))
            objSingleSetting = serializer.Deserialize(New StringReader(xmlScanService.OuterXml))
            If Not objSingleSetting Is Nothing Then
                ' The scan, print and distributed-scan results go into the same WebService
                ' container as the CWebService object above. A failure in a later stage therefore
                ' leaves the earlier members replaced.
                DeviceNetworkSetting.WebService.ScanService = _
                    CType(objSingleSetting, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CScanService)
            Else
                Return False
            End If
        End If
        ' DeviceNetworkSetting.PrintService
        xmlPrintService = xdMessage.SelectSingleNode("//PrintService")
        If Not xmlPrintService Is Nothing Then
            serializer = _
             New System.Xml.Serialization.XmlSerializer( _
             GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CPrintService))
            objSingleSetting = serializer.Deserialize(New StringReader(xmlPrintService.OuterXml))
            If Not objSingleSetting Is Nothing Then
                DeviceNetworkSetting.WebService.PrintService = _
                    CType(objSingleSetting, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CPrintService)
            Else
                Return False
            End If
        End If
        ' DeviceNetworkSetting.DistributedScanSetting
        xmlDistributedScanSetting = xdMessage.SelectSingleNode("//DistributedScanSetting")
        If Not xmlDistributedScanSetting Is Nothing Then
            serializer = _
             New System.Xml.Serialization.XmlSerializer( _
             GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
            objSingleSetting = serializer.Deserialize(New StringReader(xmlDistributedScanSetting.OuterXml))
            If Not objSingleSetting Is Nothing Then
                DeviceNetworkSetting.WebService.DistributedScanSetting = _
                    CType(objSingleSetting, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
            Else
                Return False
            End If
        End If
        ' DeviceNetworkSetting.DpwsExtensionSetting
        xmlEnable = xdMessage.SelectSingleNode("//DpwsExtensionSetting/Enable")
        ' Only the Enable text is copied here. The other DpwsExtensionSetting members keep their
        ' values, and the proxy list is rebuilt separately below.
        If Not xmlEnable Is Nothing Then
            DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = _
                CType(xmlEnable.InnerText, System.String)
        End If
        ' DeviceNetworkSetting.DpwsExtensionSetting.ProxySettingList
        With DeviceNetworkSetting.WebService.DpwsExtensionSetting
            Dim xmlProxySettingNodes As XmlNodeList
            Dim intLoop3 As Integer
            Dim intLoop2 As Integer
            intLoop3 = 0
            ' DeviceNetworkSetting.DpwsExtensionSetting.ProxySettingList初期化
            xmldocProxySetting = New XmlDocument
            intLoop2 = 0
            ' The list is emptied and then seeded with placeholder entries. With up to three
            ' ProxySetting elements in the message, it ends with exactly three entries.
            .ProxySettingList.ItemClear()
            ' The loop runs for 0, 1 and 2, so the placeholders get the Index strings "1", "2" and
            ' "3" and no other fields.
            For intLoop = 0 To (3 - 1)
                pdsProxySetting = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CProxySetting()
                With pdsProxySetting
                    .Index = CType(intLoop + 1, System.Int32).ToString
                End With
                ' 設定なしItem追加
                .ProxySettingList.Add(pdsProxySetting)
            Next intLoop

            ' Message entries overwrite the seeded slots by position, not by their Index value.
            ' For example, with two ProxySetting elements, slots 0 and 1 take those elements'
            ' values, including their own Index text, and slot 2 keeps Index "3" with default
            ' fields.
            xmlProxySettingNodes = xdMessage.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
            For Each xmlProxySetting In xmlProxySettingNodes
                ' Each entry is reloaded into a separate document because the "//ProxySetting/..."
                ' paths below scan the whole document they run on. Run against xdMessage, they
                ' would return the first entry's values on every pass.
                xmldocProxySetting.LoadXml(xmlProxySetting.OuterXml)
                ' Index, Ssl, Address, PortNo and Directory must all be present. A missing one
                ' makes SelectSingleNode return Nothing, and reading InnerText then throws
                ' NullReferenceException out of the method.
                .ProxySettingList(intLoop2).Index = CType(xmldocProxySetting.SelectSingleNode("//ProxySetting/Index").InnerText, System.String)
                .ProxySettingList(intLoop2).Ssl = CType(xmldocProxySetting.SelectSingleNode("//ProxySetting/Ssl").InnerText, System.String)
                .ProxySettingList(intLoop2).Address = CType(xmldocProxySetting.SelectSingleNode("//ProxySetting/Address").InnerText, System.String)
                .ProxySettingList(intLoop2).PortNo = CType(xmldocProxySetting.SelectSingleNode("//ProxySetting/PortNo").InnerText, System.String)
                .ProxySettingList(intLoop2).Directory = CType(xmldocProxySetting.SelectSingleNode("//ProxySetting/Directory").InnerText, System.String)
                intLoop2 += 1
            Next
        End With

        ' True is also returned when none of the sections were present. It means no
        ' deserialization produced Nothing, not that anything was updated.
        Return True
    End Function
    ''' <summary>
    ''' デバイスネットワーク設定を設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ</param>
    ''' <param name="MessageNamespace">メッセージ網羅</param>
    ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定アウトプット</param>
    ''' <returns>結果</returns>
    ''' <remarks>Nativeメッセージ　アウトプット</remarks>
    Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        ' Replaces DeviceNetworkSetting.SingleSignOnService with the deserialized
        ' SingleSignOnService section. There is no Try, so a message without that element leaves
        ' xmlSingleSignOnService as Nothing, and reading OuterXml throws NullReferenceException to
        ' the caller.
        Dim xdMessage As XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim objSingleSetting As Object
        Dim xmlSingleSignOnService As XmlNode
        Dim serializer As System.Xml.Serialization.XmlSerializer


        xdMessage = New XmlDocument
        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        ' Namespaceマネージャ
        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' DeviceNetworkSetting.SingleSignOnService
        xmlSingleSignOnService = xdMessage.SelectSingleNode("//SingleSignOnService")
        serializer = _
         New System.Xml.Serialization.XmlSerializer( _
         GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CSingleSignOnService))
        objSingleSetting = serializer.Deserialize(New StringReader(xmlSingleSignOnService.OuterXml))

        If Not objSingleSetting Is Nothing Then
            DeviceNetworkSetting.SingleSignOnService = _
                CType(objSingleSetting, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CSingleSignOnService)
            ' The whole object is swapped, so no member of the previous SingleSignOnService
            ' carries over.
            Return True
        End If
        ' Reached only when Deserialize returned Nothing; the target object is untouched in that
        ' case.
        Return False
    End Function
    ''' <summary>
    ''' デバイスネットワーク設定を設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ</param>
    ''' <param name="MessageNamespace">メッセージ網羅</param>
    ''' <param name="DeviceNetworkSetting">デバイスネットワーク設定アウトプット</param>
    ''' <returns>結果</returns>
    ''' <remarks>Nativeメッセージ　アウトプット</remarks>
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
        ' Deserializes the WindowsNetwork section, then overwrites chosen WINS, SMB server and
        ' scan values from their text nodes, rebuilds the WINS server list and pads it. All of
        ' this runs inside Try, so any exception, including a missing WindowsNetwork element,
        ' turns into a False result.
        Dim xdMessage As XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim objSingleSetting As Object
        Dim xmlWindowsNetwork As XmlNode
        Dim serializer As System.Xml.Serialization.XmlSerializer

        Dim wins As Parameter.CWinsServer
        Dim xmlServerListNodes As XmlNodeList
        Dim xmlServerListNode As XmlNode
        Dim intLoop3 As Integer

        xdMessage = New XmlDocument
        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        ' Namespaceマネージャ
        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' DeviceNetworkSetting.WindowsNetwork
        xmlWindowsNetwork = xdMessage.SelectSingleNode("//WindowsNetwork")
        ' wins server kennin(ver31のら)
        intLoop3 = 0
        Try
            serializer = _
             New System.Xml.Serialization.XmlSerializer( _
             GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CWindowsNetwork))
            ' When the message has no WindowsNetwork element, xmlWindowsNetwork is Nothing and
            ' this line throws NullReferenceException. The Catch turns that into False before
            ' anything is assigned.
            objSingleSetting = serializer.Deserialize(New StringReader(xmlWindowsNetwork.OuterXml))

            If Not objSingleSetting Is Nothing Then
                DeviceNetworkSetting.WindowsNetwork = CType(objSingleSetting, DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CWindowsNetwork)

                ' ver43 default at new that "is null" 
                ' wins setting kennin at new  
                With DeviceNetworkSetting.WindowsNetwork.Wins
                    ' These paths start with "//", so although they are run on xmlWindowsNetwork
                    ' they search the whole document. A value is overwritten only when a text node
                    ' exists; an empty element has none and keeps the deserialized value.
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) Is Nothing Then
                        .AutoObtainSetting = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value, System.String)
                    End If
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) Is Nothing Then
                        .Enable = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value, System.String)
                    End If
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) Is Nothing Then
                        .NodeType = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value, System.String)
                    End If
                    ' Server elements are collected from the whole document in document order.
                    xmlServerListNodes = xdMessage.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
                    ' The deserialized WINS server list is discarded. The new list holds only
                    ' entries built from the Server elements plus the padding below.
                    .WinsServerList = Nothing
                    .WinsServerList = New Parameter.CWinsServerList

                    ' ver43 wins server kennin
                    ' wins not 0ds,new val == null,bug no.3865
                    For Each xmlServerListNode In xmlServerListNodes
                        ' A fresh object per Server keeps values from one entry from leaking into
                        ' the next, for example a Priority left over when the next Server has
                        ' none.
                        wins = New Parameter.CWinsServer
                        ' The paths are relative, so they read only the children of this Server.
                        wins.Index = isNullStr(xmlServerListNode.SelectSingleNode("Index/text()", nsmgr))
                        wins.IpAddress = isNullStr(xmlServerListNode.SelectSingleNode("IpAddress/text()", nsmgr))
                        ' Priority stays unset when this Server has no Priority text.
                        ' Index and IpAddress, by contrast, are always passed to isNullStr,
                        ' possibly as Nothing.
                        If Not xmlServerListNode.SelectSingleNode("Priority/text()", nsmgr) Is Nothing Then
                            wins.Priority = isNullStr(xmlServerListNode.SelectSingleNode("Priority/text()", nsmgr))
                        End If
                        .WinsServerList.Add(wins.Copy())
                        intLoop3 += 1
                    Next

                    ' The loop pads the list to at least two entries. With zero servers it runs
                    ' for 0 and 1 and adds two blank entries; with one server it runs once, giving
                    ' two in total; with two or more the start is past 1 and the body never runs.
                    For intLoop3 = intLoop3 To 1
                        wins = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CWinsServer
                        .WinsServerList.Add(wins.Copy())
                    Next intLoop3


                End With

                ' ServerSetting
                With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                    ' Values from the message's ServerSetting element go into the object's
                    ' SmbServerSetting member. Each of the three is overwritten only when its text
                    ' node exists.
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr) Is Nothing Then
                        .ServerCommon.SmbServer = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", nsmgr).Value, System.String)
                    End If
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr) Is Nothing Then
                        .ServerCommon.SmbProtocol = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", nsmgr).Value, System.String)
                    End If
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr) Is Nothing Then
                        .FileSharingSetting.SmbFileSharing = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", nsmgr).Value, System.String)
                    End If
                End With

                '@@@@@@@@@@@@@@@@ Ver41  set default value of ntlm setting  @@@@@@@@@@@@@@@
                ' default value ntlmv2 if not include ntlmsetting 20110512
                If xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", nsmgr) Is Nothing Then
                    If Not xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr) Is Nothing Then
                        With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                            ' default value ntlmv2 if not include ntlmsetting
                            .NtlmSetting = CType(xmlWindowsNetwork.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", nsmgr).Value, System.String)
                        End With
                    End If
                End If
                '@@@@@@@@@@@@@@@ End Ver41  set default value of ntlm setting  @@@@@@@@@@@@@@@@@@@@@@@@
                Return True
            Else
                ' Deserialize returned Nothing, so WindowsNetwork is left as it was.
                Return False
            End If

        Catch ex As Exception
            ' An exception raised after the assignment above leaves WindowsNetwork already
            ' replaced and only partly patched, even though the result is False.
            Return False
        Finally
            ' Finally runs on every exit from the Try, including the Return statements inside it.
            serializer = Nothing
            objSingleSetting = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 設定可能な認証IDの最大数の設定をCAuthCapabilityにセット
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ</param>
    ''' <param name="MessageNamespace">メッセージ網羅</param>
    ''' <param name="AuthCapability">認証機能一覧アウトプット</param>
    ''' <returns>結果</returns>
    ''' <remarks>Nativeメッセージ　アウトプット</remarks>
    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As UserAuth.CAuthCapability) As Boolean
        ' Fills AuthCapability.MaxEntry from an AppResGetAuthCapability reply. LoadXml runs
        ' outside the Try, so malformed XML reaches the caller. A failure inside the Try is
        ' caught, and since the Catch has no Return, the function ends with Boolean's default
        ' value, False.
        Dim xdMessage As New XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim xmlAppResGetAuthCapability As XmlNode

        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' This is the only query here that uses the "m" prefix, so the reply element must be
            ' in MessageNamespace. The same message checked against another namespace returns
            ' False.
            xmlAppResGetAuthCapability = xdMessage.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)
            If xmlAppResGetAuthCapability Is Nothing Then Return False
            ' MaxEntry is searched across the whole document and must be unprefixed to match. If
            ' it is absent, reading Value on Nothing throws and control goes to the Catch.
            AuthCapability.MaxEntry = xdMessage.SelectSingleNode("//MaxEntry/text()").Value

            Return True
        Catch ex As Exception
            ' After this line execution reaches End Function, so the result is False.
            xmlAppResGetAuthCapability = Nothing
        End Try

    End Function
    ''' <summary>
    ''' 機能利用情報をメッセージから取得する
    ''' </summary>
    ''' <param name="xmlMessage">メッセージ</param>
    ''' <param name="MessageNamespace">メッセージ網羅</param>
    ''' <param name="EnableFunctionInfo">機能利用情報</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As AdminInfo.CEnableFunctionInfo) As Boolean

        ' Fills the device serial number and rebuilds the function status list from an
        ' AppResGetEnableFunctionInfo reply. There is no Try, so parse errors and missing required
        ' nodes reach the caller as exceptions.
        Dim xmlNodeCount As Integer
        Dim nsmgr As XmlNamespaceManager
        Dim functionStatus As AdminInfo.EnableFunctionInfo.CFunctionStatus

        'メッセージの解析
        Dim xdMessage As New XmlDocument
        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        ' Namespaceマネージャ
        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlAppResGetEnableFunctionInfo As XmlNode
        xmlAppResGetEnableFunctionInfo = xdMessage.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)
        ' The check happens before EnableFunctionInfo is touched, so a False result leaves it
        ' unchanged.
        If xmlAppResGetEnableFunctionInfo Is Nothing Then Return False


        ' A missing DeviceSerialNumber text node makes this line throw NullReferenceException,
        ' which stops the method before the list is replaced.
        EnableFunctionInfo.DeviceSerialNumber = xdMessage.SelectSingleNode("//DeviceSerialNumber/text()").Value
        ' The previous list is always replaced. A reply with no FunctionStatus elements therefore
        ' yields an empty list, not the old one.
        EnableFunctionInfo.FunctionStatusList = New AdminInfo.EnableFunctionInfo.CFunctionStatusList

        xmlNodeCount = 0

        Dim xmlFunctionStatus As XmlNode

        ' FunctionStatus elements are visited in document order, and xmlNodeCount tracks the
        ' position of the current one.
        For Each xmlFunctionStatus In xdMessage.SelectNodes("//FunctionStatusList/FunctionStatus")
            functionStatus = New AdminInfo.EnableFunctionInfo.CFunctionStatus

            ' A "//" path run from a node still searches the whole document, so SelectNodes
            ' returns every FunctionCode text node, and Item picks the one at the current
            ' position. For example, the third FunctionStatus (count 2) takes the third
            ' FunctionCode text. Each FunctionStatus needs one non-empty FunctionCode for the
            ' pairing to line up. If the list runs short, Item returns Nothing and reading Value
            ' throws.
            functionStatus.FunctionCode = _
                xmlFunctionStatus.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(xmlNodeCount).Value

            ' Status is paired by position in the same way, and the query is rerun over the whole
            ' document on each pass.
            functionStatus.Status = _
                xmlFunctionStatus.SelectNodes("//FunctionStatus/Status/text()").Item(xmlNodeCount).Value

            ' The Copy result is stored, and a new functionStatus is created on the next pass.
            EnableFunctionInfo.FunctionStatusList.Add(functionStatus.Copy)

            xmlNodeCount = xmlNodeCount + 1
        Next

        Return True

    End Function
#End Region

#Region "Device Admin Setting (Security Setting)"

    ''' <summary>
    ''' Copies the Security section into the Security object. Seven values are read without a guard:
    ''' SecurityLevel, HddOverwriteErase, AdminSettingLevel, PasswordAgreement, HddEncipher,
    ''' CopyGuardEnable and PasswordCopyEnable; the rest are optional. A missing required value
    ''' throws inside the Try, and the Catch falls through to End Function, which returns False with
    ''' the fields read so far already set.
    ''' </summary>
    Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As Device.AdminSetting.Permanent.CSecurity) As Boolean
        Dim xdMessage As New XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim xmlSecurity As XmlNode

        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' xmlSecurity first confirms the section exists and is then reused to hold each
            ' optional text node in turn.
            xmlSecurity = xdMessage.SelectSingleNode("//Security")
            If xmlSecurity Is Nothing Then Return False
            Security.SecurityLevel = xdMessage.SelectSingleNode("//Security/SecurityLevel/text()").Value
            Security.HddOverwriteErase = xdMessage.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
            Security.AdminSettingLevel = xdMessage.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
            Security.PasswordAgreement = xdMessage.SelectSingleNode("//Security/PasswordAgreement/text()").Value
            Security.HddEncipher = xdMessage.SelectSingleNode("//Security/HddEncipher/text()").Value

            ' Security/MinPasswordLength/text()
            ' 選択されていない場合、V8.1以前があるので存在しない
            xmlSecurity = xdMessage.SelectSingleNode("//Security/MinPasswordLength/text()")
            ' Unlike the other optional values, a missing MinPasswordLength does not keep the
            ' previous value; the default "8" is written instead.
            If xmlSecurity Is Nothing Then
                ' 設定押下時はデフォルト値8を設定する（仕様Ver51-T04_DEVROT0025_DeviceAdminSetting_20141030）
                Security.MinPasswordLength = "8"
            Else
                Security.MinPasswordLength = xdMessage.SelectSingleNode("//Security/MinPasswordLength/text()").Value
            End If

            ' Security/HddLogEncipherPassword/text()
            ' V8.7 の表示がない商品
            xmlSecurity = xdMessage.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
            ' Missing optional values leave the matching property as it was, so old data on a
            ' reused object survives when the message omits an element.
            If (xmlSecurity IsNot Nothing) Then
                Security.HddLogEncipherPassword = xmlSecurity.Value
            End If
            ' Security/LogTakingOutPermission/text()
            ' V9.1 の表示がない商品
            xmlSecurity = xdMessage.SelectSingleNode("//Security/LogTakingOutPermission/text()")
            If xmlSecurity IsNot Nothing Then
                Security.LogTakingOutPermission = xmlSecurity.Value
            End If
            Security.CopyGuardEnable = xdMessage.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
            Security.PasswordCopyEnable = xdMessage.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
            ' Security/FipsModeEnable/text()
            ' 選択されていない場合、V8.1以前があるので存在しない
            xmlSecurity = xdMessage.SelectSingleNode("//Security/FipsModeEnable/text()")
            If xmlSecurity IsNot Nothing Then
                Security.FipsModeEnable = xmlSecurity.Value
            End If
            ' V5.1 の表示がない商品(SendOperatorLog)
            xmlSecurity = xdMessage.SelectSingleNode("//Security/SendOperatorLog/text()")
            If xmlSecurity IsNot Nothing Then
                Security.SendOperatorLog = xmlSecurity.Value
            End If
            ' V4.1 の表示がない商品(SslCertificate)
            xmlSecurity = xdMessage.SelectSingleNode("//Security/SslCertificate/text()")
            If xmlSecurity IsNot Nothing Then
                Security.SslCertificate = xdMessage.SelectSingleNode("//Security/SslCertificate/text()").Value
            End If

            ' InspectLog and HoldBoxJob values are nested one level deeper, and each is copied
            ' only when its own text node exists.
            xmlSecurity = xdMessage.SelectSingleNode("//Security/InspectLog/Enable/text()")
            If Not xmlSecurity Is Nothing Then
                Security.InspectLog.Enable = xmlSecurity.Value
            End If

            xmlSecurity = xdMessage.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
            If Not xmlSecurity Is Nothing Then
                Security.InspectLog.OverWrite = xmlSecurity.Value
            End If

            xmlSecurity = xdMessage.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
            If Not xmlSecurity Is Nothing Then
                Security.HoldBoxJob.Enable = xmlSecurity.Value
            End If

            xmlSecurity = xdMessage.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
            If Not xmlSecurity Is Nothing Then
                Security.HoldBoxJob.PrintAndDelete = xmlSecurity.Value
            End If

            xmlSecurity = xdMessage.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
            If Not xmlSecurity Is Nothing Then
                Security.HoldBoxJob.PrintAndDelete = xmlSecurity.Value
            End If

            xmlSecurity = xdMessage.SelectSingleNode("//Security/BoxCreatePermission/text()")
            If Not xmlSecurity Is Nothing Then
                Security.BoxCreatePermission = xmlSecurity.Value
            End If

            xmlSecurity = xdMessage.SelectSingleNode("//Security/SecurePrintLimited/text()")
            If Not xmlSecurity Is Nothing Then
                Security.SecurePrintLimited = xmlSecurity.Value
            End If
            '' version 53
            xmlSecurity = xdMessage.SelectSingleNode("//Security/PkiMode/text()")
            If Not xmlSecurity Is Nothing Then
                Security.PkiMode = xmlSecurity.Value
            End If
            xmlSecurity = xdMessage.SelectSingleNode("//Security/ImageLogSendMode/text()")
            If Not xmlSecurity Is Nothing Then
                Security.ImageLogSendMode = xmlSecurity.Value
            End If
            xmlSecurity = xdMessage.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
            If Not xmlSecurity Is Nothing Then
                Security.DeleteGenFormatInterval = xmlSecurity.Value
            End If

            ' True is returned only after every required value was found.
            Return True
        Catch ex As Exception
            ' The Catch has no Return, so the function ends with the default False.
            xmlSecurity = Nothing
        End Try
    End Function

#End Region
#Region "Device Admin Setting Permanent Admin"
    ''' <summary>
    ''' Copies the administrator's Address, InternalTelephone and Name when the message has an Admin
    ''' element. Each value goes through isNullStr only when its element was found. A present but
    ''' empty element passes Nothing to isNullStr, because its text() query finds no node.
    ''' Exceptions inside the Try end with the default False.
    ''' </summary>
    Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Admin As Device.AdminSetting.Permanent.CAdmin) As Boolean
        Dim xdMessage As New XmlDocument
        Dim nsmgr As XmlNamespaceManager
        Dim xmlAdmin As XmlNode

        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            Dim xmlAdminData As XmlNode
            xmlAdmin = xdMessage.SelectSingleNode("//Admin")

            ' Without an Admin element the object is left untouched.
            If xmlAdmin Is Nothing Then Return False

            xmlAdminData = xdMessage.SelectSingleNode("//Admin/Address")
            If xmlAdminData IsNot Nothing Then
                Admin.Address = isNullStr(xdMessage.SelectSingleNode("//Admin/Address/text()", nsmgr))
            End If
            xmlAdminData = xdMessage.SelectSingleNode("//InternalTelephone")
            If xmlAdminData IsNot Nothing Then
                Admin.InternalTelephone = isNullStr(xdMessage.SelectSingleNode("//Admin/InternalTelephone/text()", nsmgr))
            End If
            xmlAdminData = xdMessage.SelectSingleNode("//Admin/Name")
            If xmlAdminData IsNot Nothing Then
                Admin.Name = isNullStr(xdMessage.SelectSingleNode("//Admin/Name/text()", nsmgr))
            End If

            ' With an Admin element but none of the three children, True is returned and nothing
            ' is changed.
            Return True
        Catch ex As Exception
            ' Control falls through to End Function, so the result is False.
            xmlAdmin = Nothing
        End Try

    End Function

#End Region

#Region "Device Admin Setting Permanent Panel"

    ''' <summary>
    ''' Copies the Panel section into the Panel object. AdfReset, AutoClearByUser, CopyDisplay,
    ''' JobDisplay, Language and Unit are required, and a missing one throws. The remaining groups
    ''' are read only when the group element exists. Any exception is caught and the function ends
    ''' with the default False, leaving earlier fields set.
    ''' </summary>
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Panel As Device.AdminSetting.Permanent.CPanel) As Boolean
        Dim xdMessage As New XmlDocument
        Dim nsmgr As XmlNamespaceManager

        xdMessage.XmlResolver = Nothing
        xdMessage.LoadXml(xmlMessage)

        nsmgr = New XmlNamespaceManager(xdMessage.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlPanel As XmlNode = xdMessage.SelectSingleNode("//Panel")
        Dim xmlPanelData As XmlNode
        Dim xmlFaxDisplayData As XmlNode

        Try
            xmlPanel = xdMessage.SelectSingleNode("//Panel")
            ' When there is no Panel element, False is returned before anything is assigned.
            If xmlPanel Is Nothing Then Return False
            Panel.AdfReset = xdMessage.SelectSingleNode("//Panel/AdfReset/text()", nsmgr).Value
            Panel.AutoClearByUser = xdMessage.SelectSingleNode("//Panel/AutoClearByUser/text()", nsmgr).Value
            Panel.CopyDisplay = xdMessage.SelectSingleNode("//Panel/CopyDisplay/text()", nsmgr).Value
            Panel.JobDisplay = xdMessage.SelectSingleNode("//Panel/JobDisplay/text()", nsmgr).Value
            Panel.Language = xdMessage.SelectSingleNode("//Panel/Language/text()", nsmgr).Value
            Panel.Unit = xdMessage.SelectSingleNode("//Panel/Unit/text()", nsmgr).Value
            ' V50の設定
            ' AutoReset/Copy exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/AutoReset/Copy")
            ' Within each AutoReset group, both Enable and Time are required once the group
            ' element exists. A group holding only one of them throws and makes the whole call
            ' return False.
            If xmlPanelData IsNot Nothing Then
                ' The message's Copy group goes into the CopyInfo member.
                Panel.AutoReset.CopyInfo.Enable = xdMessage.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", nsmgr).Value
                Panel.AutoReset.CopyInfo.Time = xdMessage.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", nsmgr).Value
            End If
            ' V50 設定
            ' Panel.AutoReset/Box exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/AutoReset/Box")
            If xmlPanelData IsNot Nothing Then
                Panel.AutoReset.Box.Enable = xdMessage.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", nsmgr).Value
                Panel.AutoReset.Box.Time = xdMessage.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", nsmgr).Value
            End If

            xmlPanelData = xdMessage.SelectSingleNode("//Panel/AutoReset/Fax")
            If xmlPanelData IsNot Nothing Then
                Panel.AutoReset.Fax.Enable = xdMessage.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", nsmgr).Value
                Panel.AutoReset.Fax.Time = xdMessage.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", nsmgr).Value
            End If
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/AutoReset/Scan")
            If xmlPanelData IsNot Nothing Then
                Panel.AutoReset.Scan.Enable = xdMessage.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", nsmgr).Value
                Panel.AutoReset.Scan.Time = xdMessage.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", nsmgr).Value
            End If
            ' V50 FaxDisplay exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/FaxDisplay")
            If xmlPanelData IsNot Nothing Then
                ' FaxDisplay children are guarded one by one, so any subset of them may be
                ' present.
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.AddressType = xmlFaxDisplayData.Value
                End If
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlFaxDisplayData.Value
                End If
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.AutoChangeSendDisplay = xmlFaxDisplayData.Value
                End If
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.Display = xmlFaxDisplayData.Value
                End If
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.Page = xmlFaxDisplayData.Value
                End If
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.SearchKey = xmlFaxDisplayData.Value
                End If
                xmlFaxDisplayData = xdMessage.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                If xmlFaxDisplayData IsNot Nothing Then
                    Panel.FaxDisplay.WellUse = xmlFaxDisplayData.Value
                End If
            End If
            ' version 53 -- v9_1  model source no need condition
            ' Panel.InitialMode exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/InitialMode")
            If xmlPanelData IsNot Nothing Then
                ' xmlPanelData holds the group element only for the existence test and is then
                ' reused for each child's text node. The InitialMode Copy value goes into
                ' CopyInfo.
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.InitialMode.CopyInfo = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.InitialMode.Fax = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.InitialMode.Scan = xmlPanelData.Value
                End If
            End If
            ' Version  53 -- v9_1 model source no need condition
            ' Panel.NextJobReset exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/NextJobReset")
            If xmlPanelData IsNot Nothing Then
                ' NextJobReset, ScanDisplay and SystemAutoReset children are each copied only when
                ' their own text node exists. Members a message omits keep their previous values.
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.NextJobReset.Direction = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.NextJobReset.Send = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.NextJobReset.Staple = xmlPanelData.Value
                End If
            End If
            ' version 53 --v91 setting exist data
            ' Panel.ScanDisplay exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/ScanDisplay")
            If xmlPanelData IsNot Nothing Then
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ScanDisplay.AddressTypeDisplay = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ScanDisplay.Display = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ScanDisplay.Page = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ScanDisplay.SearchKey = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ScanDisplay.WellUse = xmlPanelData.Value
                End If
            End If
            ' Ver53 --v91 setting exist data
            ' Panel.SystemAutoReset exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/SystemAutoReset")
            If xmlPanelData IsNot Nothing Then
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.SystemAutoReset.DefaultInfo = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.SystemAutoReset.Enable = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.SystemAutoReset.Time = xmlPanelData.Value
                End If
            End If
            ' Ver53 ApplicationKey exist
            xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey")
            If xmlPanelData IsNot Nothing Then
                ' Each Key and ApplicationId is guarded on its own, so a message carrying Key1
                ' without ApplicationId1 updates only Key1.
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ApplicationKey.Key1 = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ApplicationKey.ApplicationId1 = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ApplicationKey.Key2 = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ApplicationKey.ApplicationId2 = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ApplicationKey.Key3 = xmlPanelData.Value
                End If
                xmlPanelData = xdMessage.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                If xmlPanelData IsNot Nothing Then
                    Panel.ApplicationKey.ApplicationId3 = xmlPanelData.Value
                End If
            End If

            ' Reached only when all six required Panel values and every present AutoReset group's
            ' Enable and Time were found.
            Return True
        Catch ex As Exception
            ' The Catch does not return, so the function ends with False.
            xmlPanel = Nothing
        End Try

    End Function

#End Region



End Class

End Namespace
