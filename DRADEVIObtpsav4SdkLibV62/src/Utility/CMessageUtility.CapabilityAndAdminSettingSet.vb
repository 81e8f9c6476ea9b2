' Parses XML reply messages from a device into the caller's admin-setting and capability objects,
' with one Shared function per kind of reply. Each function loads the reply string into an
' XmlDocument with external resolution turned off and registers the caller's namespace under the
' prefix "m". It then either hands whole elements to XmlSerializer or copies single text values
' into properties of the ByRef target. The Boolean result reports success, but properties written
' before a failure stay written, so False can leave the target partly updated. The functions keep
' no shared state, and the three network functions fill different members of one
' CDeviceNetworkSetting, so they can run in any order.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.Metadata
Imports DRADEVIO.bt.sdk.v1.Ssl
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Card.Details.MetaData

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Windows Service用の処理"


#Region "CMessageUtility"

#Region "GetDeviceNetworkSetting"

#Region "GetDeviceNetworkSetting_WebService"

        ''' <summary>
        ''' AppResGetDeviceNetworkSetting電文のWebServiceを更新
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ（文字列）</param>
        ''' <param name="MessageNamespace">使用する名前空間名</param>
        ''' <param name="DeviceNetworkSetting">情報を格納するネットワーク設定</param>
        ''' <returns>成否</returns>
        Public Shared Function SetDeviceNetworkSetting_WebService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Setting XmlResolver to Nothing before LoadXml stops the parser from fetching
            ' external resources such as a referenced DTD. This function has no Try, so malformed
            ' XML or any later exception reaches the caller instead of producing False.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            ' The "m" prefix is registered, but the queries in this function use unprefixed names,
            ' which match only elements without a namespace.
            Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim ser As XmlSerializer
            Dim data As Object

            ' Each of the four service blocks is optional. If its element is absent, the matching
            ' WebService member keeps its current value. If it is present, its OuterXml is
            ' deserialized as a standalone document and replaces the member as a whole.
            node = xmlDoc.SelectSingleNode("//WebService")
            If node IsNot Nothing Then
                ser = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Network.Parameter.CWebService))
                data = ser.Deserialize(New StringReader(node.OuterXml))
                If data IsNot Nothing Then
                    DeviceNetworkSetting.WebService.WebService = DirectCast(data, DataObjectV62.Device.AdminSetting.Network.Parameter.CWebService)
                Else
                    ' Returning here leaves any blocks already handled above assigned on
                    ' DeviceNetworkSetting.
                    Return False
                End If
            End If
            node = xmlDoc.SelectSingleNode("//ScanService")
            If node IsNot Nothing Then
                ser = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Network.Parameter.CScanService))
                data = ser.Deserialize(New StringReader(node.OuterXml))
                If data IsNot Nothing Then
                    DeviceNetworkSetting.WebService.ScanService = DirectCast(data, DataObjectV62.Device.AdminSetting.Network.Parameter.CScanService)
                Else
                    Return False
                End If
            End If
            node = xmlDoc.SelectSingleNode("//PrintService")
            If node IsNot Nothing Then
                ser = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Network.Parameter.CPrintService))
                data = ser.Deserialize(New StringReader(node.OuterXml))
                If data IsNot Nothing Then
                    DeviceNetworkSetting.WebService.PrintService = DirectCast(data, DataObjectV62.Device.AdminSetting.Network.Parameter.CPrintService)
                Else
                    Return False
                End If
            End If
            node = xmlDoc.SelectSingleNode("//DistributedScanSetting")
            If node IsNot Nothing Then
                ser = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
                data = ser.Deserialize(New StringReader(node.OuterXml))
                If data IsNot Nothing Then
                    DeviceNetworkSetting.WebService.DistributedScanSetting = DirectCast(data, DataObjectV62.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
                Else
                    Return False
                End If
            End If

            ' Enable is copied as raw element text rather than deserialized, and it keeps its old
            ' value when the element is missing.
            node = xmlDoc.SelectSingleNode("//DpwsExtensionSetting/Enable")
            If node IsNot Nothing Then
                DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = node.InnerText
            End If

            Dim ProxySettingList As XmlNodeList
            Dim proxySetting As DataObjectV62.Device.AdminSetting.Network.Parameter.CProxySetting
            Dim tmpDoc As New XmlDocument
            Dim Index As Integer = 0

            ' Three slots with Index "1", "2" and "3" are created before reading, so the list is
            ' full even when the reply carries fewer entries. For example, a reply with one
            ' ProxySetting overwrites slot 0 only, and slots 1 and 2 keep their numbers with every
            ' other field left at its default.
            With DeviceNetworkSetting.WebService.DpwsExtensionSetting
                .ProxySettingList.ItemClear()
                For i As Integer = 0 To 2
                    proxySetting = New DataObjectV62.Device.AdminSetting.Network.Parameter.CProxySetting
                    With proxySetting
                        .Index = (i + 1).ToString
                    End With

                    .ProxySettingList.Add(proxySetting)
                Next

                ' Received nodes fill the slots in document order starting at slot 0, whatever
                ' Index text they carry. That text then replaces the slot's preset Index.
                ProxySettingList = xmlDoc.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
                For Each ProxySettingNode As XmlNode In ProxySettingList
                    ' Each ProxySetting is reloaded into tmpDoc so that the "//ProxySetting/..."
                    ' queries see only this entry; run against xmlDoc they would always return the
                    ' first entry. All five child elements must exist, because a missing one
                    ' yields Nothing and reading InnerText from it throws.
                    tmpDoc.LoadXml(ProxySettingNode.OuterXml)

                    .ProxySettingList(Index).Index = tmpDoc.SelectSingleNode("//ProxySetting/Index").InnerText
                    .ProxySettingList(Index).Ssl = tmpDoc.SelectSingleNode("//ProxySetting/Ssl").InnerText
                    .ProxySettingList(Index).Address = tmpDoc.SelectSingleNode("//ProxySetting/Address").InnerText
                    .ProxySettingList(Index).PortNo = tmpDoc.SelectSingleNode("//ProxySetting/PortNo").InnerText
                    .ProxySettingList(Index).Directory = tmpDoc.SelectSingleNode("//ProxySetting/Directory").InnerText

                    Index = Index + 1
                Next
            End With

            ' Absent service blocks count as success; True means every block that was present
            ' deserialized to an object.
            Return True
        End Function

#End Region

#Region "GetDeviceNetworkSetting_SingleSignOnService"

        ''' <summary>
        ''' AppResGetDeviceNetworkSetting電文から情報を抽出
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ（文字列）</param>
        ''' <param name="MessageNamespace">使用する名前空間名</param>
        ''' <param name="DeviceNetworkSetting">情報を抽出するデバイス</param>
        ''' <returns>成否</returns>
        Public Shared Function SetDeviceNetworkSetting_SingleSignOnService(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim ser As XmlSerializer
            Dim data As Object

            ' The reply must contain SingleSignOnService. There is no null check and no Try, so a
            ' missing element makes node.OuterXml throw, and the exception reaches the caller.
            node = xmlDoc.SelectSingleNode("//SingleSignOnService")
            ser = New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Network.CSingleSignOnService))
            data = ser.Deserialize(New StringReader(node.OuterXml))
            If data IsNot Nothing Then
                ' The deserialized object replaces SingleSignOnService as a whole, so members
                ' missing from the reply take the deserializer's defaults rather than their
                ' earlier values.
                DeviceNetworkSetting.SingleSignOnService = DirectCast(data, DataObjectV62.Device.AdminSetting.Network.CSingleSignOnService)
            Else
                Return False
            End If

            Return True
        End Function

#End Region

#Region "GetDeviceNetworkSetting_WindowsNetwork"

        ''' <summary>
        ''' AppResGetDeviceNetworkSetting電文から情報を抽出
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ（文字列）</param>
        ''' <param name="MessageNamespace">使用する名前空間名</param>
        ''' <param name="DeviceNetworkSetting">情報を抽出するデバイス</param>
        ''' <returns>成否</returns>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim ser As XmlSerializer
            Dim data As Object
            Dim winsServer As DataObjectV62.Device.AdminSetting.Network.Parameter.CWinsServer
            Dim pwsNodes As XmlNodeList
            Dim item As Integer = 0

            ' Everything after selecting the element runs inside the Try, so a missing
            ' WindowsNetwork element, a serializer error or any later exception returns False
            ' instead of propagating.
            node = xmlDoc.SelectSingleNode("//WindowsNetwork")
            Try
                ser = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.CWindowsNetwork))
                data = ser.Deserialize(New StringReader(node.OuterXml))
                If data IsNot Nothing Then
                    DeviceNetworkSetting.WindowsNetwork = DirectCast(data, DataObjectV62.Device.AdminSetting.Network.CWindowsNetwork)

                    ' After deserialization, the three Wins values are read again from their text
                    ' nodes and overwrite the deserialized values only when that text exists. The
                    ' "//" paths search from the document root even though the query is called on
                    ' node.
                    With DeviceNetworkSetting.WindowsNetwork.Wins
                        If node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", ns) IsNot Nothing Then
                            .AutoObtainSetting = node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", ns).Value
                        End If
                        If node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", ns) IsNot Nothing Then
                            .Enable = node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", ns).Value
                        End If
                        If node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", ns) IsNot Nothing Then
                            .NodeType = node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", ns).Value
                        End If

                        ' The server list is dropped and rebuilt from the reply, so entries held
                        ' before this call never survive.
                        pwsNodes = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
                        .WinsServerList = Nothing
                        .WinsServerList = New DataObjectV62.Device.AdminSetting.Network.Parameter.CWinsServerList()

                        For Each serverNode As XmlNode In pwsNodes
                            winsServer = New DataObjectV62.Device.AdminSetting.Network.Parameter.CWinsServer
                            ' Index and IpAddress are always set through isNullStr. Priority is
                            ' set only when its text exists; otherwise it keeps the value a new
                            ' CWinsServer starts with.
                            winsServer.Index = isNullStr(serverNode.SelectSingleNode("Index/text()", ns))
                            winsServer.IpAddress = isNullStr(serverNode.SelectSingleNode("IpAddress/text()", ns))
                            If serverNode.SelectSingleNode("Priority/text()", ns) IsNot Nothing Then
                                winsServer.Priority = isNullStr(serverNode.SelectSingleNode("Priority/text()", ns))
                            End If
                            ' item counts the servers taken from the reply and drives the padding
                            ' loop below.
                            .WinsServerList.Add(winsServer.Copy)
                            item = item + 1
                        Next

                        ' Pads the list to at least two entries with blank servers. With item 0
                        ' the loop runs for 0 and 1 and adds two; with item 1 it adds one; with
                        ' item 2 or more the range 2 To 1 is empty and nothing is added.
                        For itemIndex As Integer = item To 1
                            winsServer = New DataObjectV62.Device.AdminSetting.Network.Parameter.CWinsServer
                            .WinsServerList.Add(winsServer.Copy)
                        Next

                    End With

                    ' The three SMB values are taken from the ServerSetting paths in the reply and
                    ' override the deserialized SmbServerSetting members only where text is
                    ' present.
                    With DeviceNetworkSetting.WindowsNetwork.SmbServerSetting
                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", ns) IsNot Nothing Then
                            .ServerCommon.SmbServer = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbServer/text()", ns).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", ns) IsNot Nothing Then
                            .ServerCommon.SmbProtocol = node.SelectSingleNode("//WindowsNetwork/ServerSetting/ServerCommon/SmbProtocol/text()", ns).Value
                        End If

                        If node.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", ns) IsNot Nothing Then
                            .FileSharingSetting.SmbFileSharing = node.SelectSingleNode("//WindowsNetwork/ServerSetting/FileSharingSetting/SmbFileSharing/text()", ns).Value
                        End If


                    End With

                    ' When the reply has SmbSetting text but no NtlmSetting text, the SmbSetting
                    ' value is stored as NtlmSetting. When NtlmSetting text exists, the
                    ' deserialized value is kept.
                    If node.SelectSingleNode("//WindowsNetwork/ScanFunction/NtlmSetting/text()", ns) Is Nothing AndAlso node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", ns) IsNot Nothing Then
                        With DeviceNetworkSetting.WindowsNetwork.ScanFunction
                            .NtlmSetting = node.SelectSingleNode("//WindowsNetwork/ScanFunction/SmbSetting/text()", ns).Value
                        End With
                    End If

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                ' Finally runs on every exit, including the Returns inside the Try, and clears the
                ' serializer and result references.
                ser = Nothing
                data = Nothing
            End Try
        End Function
#End Region

#End Region

#Region "GetAuthCapability"

        ''' <summary>
        ''' AppResGetAuthCapability電文から情報を抽出する
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ（文字列）</param>
        ''' <param name="MessageNamespace">使用するネームスペース</param>
        ''' <param name="AuthCapability">格納先オブジェクト</param>
        ''' <returns>成否</returns>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCapability As DataObjectV62.Device.UserAuth.CAuthCapability) As Boolean
            ' LoadXml and the namespace setup sit outside the Try, so malformed XML throws to the
            ' caller rather than returning False.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim ns As XmlNamespaceManager
            ns = New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            Try
                ' AppResGetAuthCapability要素の存在をチェック
                node = xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", ns)
                ' The presence check is the only query that uses the "m" prefix. The reply element
                ' must be in MessageNamespace, or the function returns False before touching
                ' AuthCapability.
                If node Is Nothing Then
                    Return False
                End If

                ' MaxEntry is taken from the first element of that name anywhere in the document.
                ' If it is absent, reading .Value on Nothing throws and the Catch below runs.
                AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value
                Return True
            Catch ex As Exception
                ' The Catch has no Return, so the function ends with the Boolean default, False.
                node = Nothing
            End Try
        End Function

#End Region

#Region "GetEnableFunctionInfo"


        ''' <summary>
        ''' AppResGetEnableFunctionInfo電文から情報を抽出する
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ（文字列）</param>
        ''' <param name="MessageNamespace">使用するネームスペース</param>
        ''' <param name="EnableFunctionInfo">格納先オブジェクト</param>
        ''' <returns>成否</returns>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As DataObjectV62.Device.AdminInfo.CEnableFunctionInfo) As Boolean
            ' There is no Try in this function, so malformed XML, a missing DeviceSerialNumber or
            ' a short FunctionStatus list throws to the caller.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim nodeNum As XmlNode
            Dim itemIndex As Integer
            ' The reply element must be in MessageNamespace through the "m" prefix; otherwise the
            ' function returns False before EnableFunctionInfo is changed.
            nodeNum = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", ns)

            If nodeNum Is Nothing Then
                Return False
            End If

            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

            Dim funcStatus As DataObjectV62.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus

            ' The list is replaced rather than appended to, so any statuses held before this call
            ' are discarded.
            EnableFunctionInfo.FunctionStatusList = New DataObjectV62.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
            itemIndex = 0
            For Each n As XmlNode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
                funcStatus = New DataObjectV62.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
                ' The "//" query runs from the document root, not from n, so it returns every
                ' FunctionCode text in the reply, and Item(itemIndex) picks the one at the loop's
                ' position. For example, the third FunctionStatus has itemIndex 2 and takes the
                ' third FunctionCode text, so codes and statuses are paired by document order.
                funcStatus.FunctionCode = n.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(itemIndex).Value
                funcStatus.Status = n.SelectNodes("//FunctionStatus/Status/text()").Item(itemIndex).Value

                EnableFunctionInfo.FunctionStatusList.Add(funcStatus.Copy)
                itemIndex = itemIndex + 1
            Next
            Return True
        End Function

#End Region

#Region "GetSecuritySetting"

        ''' <summary>
        ''' GetSecuritySetting 取得データをDataObjectV62.Device.AdminSetting.Permanent.CSecurityクラスへ格納 
        ''' </summary>
        ''' <param name="xmlMessage">peripheralデバイスから送信されてきたGetSecuritySettingメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="Security">格納先オブジェクト</param>
        ''' <returns>成否</returns>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CSecurity) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed XML throws to the caller instead of
            ' returning False.
            xmlDoc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            Try
                ' Security要素の存在をチェック
                node = xmlDoc.SelectSingleNode("//Security")
                If node Is Nothing Then
                    Return False
                End If

                ' These five values, plus CopyGuardEnable and PasswordCopyEnable below, are
                ' required. If one is missing, .Value throws, the Catch ends the function with the
                ' default False, and any values already assigned stay on Security.
                Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value

                ' 最小パスワード桁数。古い電文には組み込まれていないので要素の存在チェックをする
                node = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()")
                ' When the text is absent, the length defaults to "8". A reply carrying 12 stores
                ' "12", because the value is kept as text.
                If node Is Nothing Then
                    Security.MinPasswordLength = "8"
                Else
                    Security.MinPasswordLength = xmlDoc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                End If

                ' ログ暗号化パスワード
                node = xmlDoc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                ' From here on, apart from the two required values below, an absent element leaves
                ' the matching property with whatever Security already held.
                If node IsNot Nothing Then
                    Security.HddLogEncipherPassword = node.Value
                End If

                ' ログ持ち出し許可
                node = xmlDoc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                If node IsNot Nothing Then
                    Security.LogTakingOutPermission = node.Value
                End If

                ' コピーガード有効/無効
                Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value

                ' パスワードコピー有効/無効
                Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value

                node = xmlDoc.SelectSingleNode("//Security/FipsModeEnable/text()")
                If node IsNot Nothing Then
                    Security.FipsModeEnable = node.Value
                End If

                node = xmlDoc.SelectSingleNode("//Security/SendOperatorLog/text()")
                If node IsNot Nothing Then
                    Security.SendOperatorLog = node.Value
                End If

                ' SSL証明書
                node = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If node IsNot Nothing Then
                    Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                '検閲ログ
                node = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                ' InspectLog and HoldBoxJob are nested members. Assigning through them needs them
                ' to be non-Nothing on the target; otherwise the assignment throws and the
                ' function returns False.
                If node IsNot Nothing Then
                    Security.InspectLog.Enable = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If node IsNot Nothing Then
                    Security.InspectLog.OverWrite = node.Value
                End If

                '重要文書ボックスジョブ設定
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

                ' ボックス作成許可(ユーザー)
                node = xmlDoc.SelectSingleNode("//Security/BoxCreatePermission/text()")
                If node IsNot Nothing Then
                    Security.BoxCreatePermission = node.Value
                End If

                '暗証番号印刷  制限設定
                node = xmlDoc.SelectSingleNode("//Security/SecurePrintLimited/text()")
                If node IsNot Nothing Then
                    Security.SecurePrintLimited = node.Value
                End If

                '公開鍵基盤 (PKI)設定
                node = xmlDoc.SelectSingleNode("//Security/PkiMode/text()")
                If node IsNot Nothing Then
                    Security.PkiMode = node.Value
                End If

                ' 画像ログ送信モード
                node = xmlDoc.SelectSingleNode("//Security/ImageLogSendMode/text()")
                If node IsNot Nothing Then
                    Security.ImageLogSendMode = node.Value
                End If

                'HDD中間データ削除設定
                node = xmlDoc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                If node IsNot Nothing Then
                    Security.DeleteGenFormatInterval = node.Value
                End If
                ' True is returned once the required values are read, whether or not the optional
                ' elements were present.
                Return True
            Catch ex As Exception
                ' The Catch has no Return, so any exception above ends the function with the
                ' Boolean default, False.
                node = Nothing
            End Try
        End Function

#End Region

#Region "GetAdminPermanentSetting"

        ''' <summary>
        ''' 汎用認証パスワード変更する為のAdmin情報を格納する
        ''' </summary>
        ''' <param name="xmlMessage">電文</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="Admin">Admin情報を格納するオブジェクト</param>
        ''' <returns>成否</returns>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Admin As DataObjectV62.Device.AdminSetting.Permanent.CAdmin) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed XML throws to the caller rather than
            ' returning False.
            xmlDoc.LoadXml(xmlMessage)

            Dim ns As New XmlNamespaceManager(xmlDoc.NameTable)
            ns.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode

            Try
                ' Admin要素の存在をチェック
                node = xmlDoc.SelectSingleNode("//Admin")
                ' Admin may appear at any depth. Without it, nothing on the target changes and the
                ' result is False.
                If node Is Nothing Then
                    Return False
                End If

                ' Each value is read from the path under Admin. The InternalTelephone presence
                ' check matches an element of that name anywhere in the reply.
                node = xmlDoc.SelectSingleNode("//Admin/Address")
                If node IsNot Nothing Then
                    ' A field is set only when its element exists and otherwise keeps its current
                    ' value. An empty element has no text node, so isNullStr then receives
                    ' Nothing.
                    Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", ns))
                End If

                node = xmlDoc.SelectSingleNode("//InternalTelephone")
                If node IsNot Nothing Then
                    Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", ns))
                End If

                node = xmlDoc.SelectSingleNode("//Admin/Name")
                If node IsNot Nothing Then
                    Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", ns))
                End If
                ' True is returned even when none of the three fields was present, as long as an
                ' Admin element exists.
                Return True
            Catch ex As Exception
                ' The Catch has no Return, so an exception ends the function with the Boolean
                ' default, False.
                node = Nothing
            End Try
        End Function

#End Region

#End Region


#End Region

    End Class

End Namespace
