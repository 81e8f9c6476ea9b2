' Turns XML response messages into the device settings objects, with one Shared function per
' settings area; each fills the object passed ByRef and returns True or False. Every function
' loads the message string into its own XmlDocument with no resolver and maps the prefix m to the
' given namespace. It then either deserializes a whole section with XmlSerializer or copies single
' text nodes into properties. The functions share no state and need no call order, and most values
' missing from the message keep what the caller already had. Failures surface differently: some
' functions catch exceptions and return False, others let them reach the caller, and a False
' result can follow partial updates.
Imports System
Imports System.Security.Cryptography.X509Certificates
Imports System.IO


Imports System.Xml
Imports System.Xml.Serialization


Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.EnableFunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace Utility
Partial Public Class CMessageUtility

    '====================================================================
    'システム設定
    '====================================================================
    Public Shared Function SetDeviceNetworkSetting_WebService( _
                        ByVal xmlMessage As String, _
                        ByVal MessageNamespace As String, _
                        ByRef DeviceNetworkSetting As v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                        ) As Boolean

        ' LoadXml throws XmlException on malformed text, and this function has no Try at all, so
        ' that exception and every later one reach the caller. With XmlResolver set to Nothing,
        ' external resources named in the document are not fetched.
        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)

        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageElementObject As Object = Nothing

        '---------------------------------------------------------------------
        'WebServiceタグ
        '---------------------------------------------------------------------
        Dim MessageWebServiceNode As XmlNode = Document.SelectSingleNode("//WebService")
        If MessageWebServiceNode IsNot Nothing Then
            Dim Serializer As New XmlSerializer(GetType(v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebService))
            ' OuterXml gives the serializer the element with its own tag as root. If that tag does
            ' not match what the type expects, Deserialize throws InvalidOperationException, which
            ' is not caught here.
            MessageElementObject = Serializer.Deserialize(New StringReader(MessageWebServiceNode.OuterXml))
            If MessageElementObject IsNot Nothing Then
                ' The whole CWebService object is replaced, so any property the message omits
                ' takes the default the deserialized object starts with, not the caller's earlier
                ' value.
                DeviceNetworkSetting.WebService.WebService = _
                    DirectCast(MessageElementObject, v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebService)
            Else
                ' Returning here keeps whatever earlier sections already wrote into
                ' DeviceNetworkSetting; the later sections are simply not read.
                Return (False)
            End If
        End If

        '---------------------------------------------------------------------
        'ScanServiceタグ
        '---------------------------------------------------------------------
        MessageWebServiceNode = Document.SelectSingleNode("//ScanService")
        If MessageWebServiceNode IsNot Nothing Then
            Dim Serializer As New XmlSerializer(GetType(v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanService))
            MessageElementObject = Serializer.Deserialize(New StringReader(MessageWebServiceNode.OuterXml))
            If MessageElementObject IsNot Nothing Then
                DeviceNetworkSetting.WebService.ScanService = _
                    DirectCast(MessageElementObject, v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanService)
            Else
                Return (False)
            End If
        End If

        '---------------------------------------------------------------------
        'PrintServiceタグ
        '---------------------------------------------------------------------
        MessageWebServiceNode = Document.SelectSingleNode("//PrintService")
        If MessageWebServiceNode IsNot Nothing Then
            Dim Serializer As New XmlSerializer(GetType(v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintService))
            MessageElementObject = Serializer.Deserialize(New StringReader(MessageWebServiceNode.OuterXml))
            If MessageElementObject IsNot Nothing Then
                DeviceNetworkSetting.WebService.PrintService = _
                    DirectCast(MessageElementObject, v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintService)
            Else
                Return (False)
            End If
        End If

        '---------------------------------------------------------------------
        'DistributedScanSettingタグ
        '---------------------------------------------------------------------
        MessageWebServiceNode = Document.SelectSingleNode("//DistributedScanSetting")
        If MessageWebServiceNode IsNot Nothing Then
            Dim Serializer As New XmlSerializer(GetType(v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDistributedScanSetting))
            MessageElementObject = Serializer.Deserialize(New StringReader(MessageWebServiceNode.OuterXml))
            If MessageElementObject IsNot Nothing Then
                DeviceNetworkSetting.WebService.DistributedScanSetting = _
                    DirectCast(MessageElementObject, v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
            Else
                Return (False)
            End If
        End If

        '---------------------------------------------------------------------
        'DpwsExtensionSettingタグ
        '---------------------------------------------------------------------
        MessageWebServiceNode = Document.SelectSingleNode("//DpwsExtensionSetting/Enable")
        ' Enable is copied as raw InnerText only when the element exists; otherwise the caller's
        ' value stays.
        If MessageWebServiceNode IsNot Nothing Then
            DeviceNetworkSetting.WebService.DpwsExtensionSetting.Enable = MessageWebServiceNode.InnerText
        End If

        Dim MessageNodeList As XmlNodeList 'メッセージXMLのリストノード
        Dim XmlDocument As XmlDocument          'XMLドキュメント
        Dim Count As Integer = 0                'リストの要素数継続用変数
        ' The proxy list is rebuilt on every call, no matter whether the message carries any proxy
        ' settings.
        With DeviceNetworkSetting.WebService.DpwsExtensionSetting
            Dim ListCount As Integer = 0            'リスト要素数カウントメンバー
            ' XMLドキュメント
            XmlDocument = New XmlDocument()

            ' プロキシ設定のリスト初期化
            .ProxySettingList.ItemClear()
            ' Three default slots are created first, so the list always ends with at least three
            ' entries. For example, a message with two ProxySetting elements overwrites slots 0
            ' and 1, and slot 2 keeps Index "3" with its other fields at their defaults.
            For ListCount = 0 To 2
                Dim ProxySetting As New CProxySetting
                With ProxySetting
                    .Index = (ListCount + 1).ToString
                End With
                .ProxySettingList.Add(ProxySetting)
            Next

            ' プロキシ設定のリスト取得
            MessageNodeList = Document.SelectNodes("//DpwsExtensionSetting/ProxySettingList/ProxySetting")
            For Each MessageNode As XmlNode In MessageNodeList
                ' Each proxy is loaded into a separate document because a path starting with //
                ' searches the whole owning document. Queried on the main Document, every
                ' iteration would read the first proxy's values; here it sees only this one node.
                XmlDocument.LoadXml(MessageNode.OuterXml)
                ' All five children are read without a null test, so a ProxySetting that lacks any
                ' of them throws NullReferenceException out of the function. The Index read from
                ' the message replaces the preset "1" to "3".
                .ProxySettingList.Item(Count).Index = _
                    XmlDocument.SelectSingleNode("//ProxySetting/Index").InnerText
                .ProxySettingList.Item(Count).Ssl = _
                    XmlDocument.SelectSingleNode("//ProxySetting/Ssl").InnerText
                .ProxySettingList.Item(Count).Address = _
                    XmlDocument.SelectSingleNode("//ProxySetting/Address").InnerText
                .ProxySettingList.Item(Count).PortNo = _
                    XmlDocument.SelectSingleNode("//ProxySetting/PortNo").InnerText
                .ProxySettingList.Item(Count).Directory = _
                    XmlDocument.SelectSingleNode("//ProxySetting/Directory").InnerText

                Count += 1
            Next
        End With

        ' True is returned even when none of the sections or proxy elements were present.
        Return (True)
    End Function


    '====================================================================
    'システム設定
    '====================================================================
    Public Shared Function SetDeviceNetworkSetting_SingleSignOnService( _
                        ByVal xmlMessage As String, _
                        ByVal MessageNamespace As String, _
                        ByRef DeviceNetworkSetting As v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                        ) As Boolean

        ' LoadXml is not guarded here, so malformed XML reaches the caller as an exception.
        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)

        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageElementObject As Object = Nothing

        '---------------------------------------------------------------------
        'SingleSignOnServiceタグ
        '---------------------------------------------------------------------
        Dim MessageSingleSignOnServiceNode As XmlNode = Document.SelectSingleNode("//SingleSignOnService")
        Dim Serializer As New XmlSerializer(GetType(v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnService))
        ' When the message has no SingleSignOnService element, the node is Nothing and reading
        ' OuterXml throws NullReferenceException to the caller instead of returning False.
        MessageElementObject = Serializer.Deserialize(New StringReader(MessageSingleSignOnServiceNode.OuterXml))
        If MessageElementObject IsNot Nothing Then
            ' The caller's SingleSignOnService object is replaced as a whole by the deserialized
            ' one.
            DeviceNetworkSetting.SingleSignOnService = _
                DirectCast(MessageElementObject, v4.DataObjectV515s.Device.AdminSetting.Network.CSingleSignOnService)
            Return (True)
        Else
            Return (False)
        End If

    End Function

    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="DeviceNetworkSetting">変換後の値を格納するスキーマオブジェクト</param>
    ''' <returns>成否</returns>
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork( _
                        ByVal xmlMessage As String, _
                        ByVal MessageNamespace As String, _
                        ByRef DeviceNetworkSetting As v4.DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting _
                        ) As Boolean

        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        ' LoadXml sits before the Try, so malformed XML is the one failure here that is not turned
        ' into False.
        Document.LoadXml(xmlMessage)

        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageElementObject As Object = Nothing
        ' A missing WindowsNetwork element is not checked here; reading its OuterXml inside the
        ' Try throws, and the method then returns False.
        Dim WindowsNetworkNode As XmlNode = Document.SelectSingleNode("//WindowsNetwork")
        Dim WinsServerNode As XmlNode
        Dim WinsServerNodeList As XmlNodeList
        Dim Serializer As XmlSerializer
        Dim WinsServer As CWinsServer
        Dim Count As Integer = 0


        ' Any exception from here on returns False. Assignments made before the exception, such as
        ' the replaced WindowsNetwork object, stay on the caller's object.
        Try
            Serializer = New XmlSerializer(GetType(v4.DataObjectV515s.Device.AdminSetting.Network.CWindowsNetwork))
            MessageElementObject = Serializer.Deserialize(New System.IO.StringReader(WindowsNetworkNode.OuterXml))

            If MessageElementObject IsNot Nothing Then
                ' The deserialized object replaces the caller's WindowsNetwork first; the reads
                ' below then overwrite some of its Wins fields from the raw text.
                DeviceNetworkSetting.WindowsNetwork = _
                    DirectCast(MessageElementObject, v4.DataObjectV515s.Device.AdminSetting.Network.CWindowsNetwork)

                With DeviceNetworkSetting.WindowsNetwork.Wins


                    ' Although it is called on WindowsNetworkNode, a path starting with // is
                    ' evaluated from the document root. It picks the first match in the whole
                    ' message. The deserialized value is overwritten only when the text node
                    ' exists.
                    If WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", NamespaceManager) IsNot Nothing Then
                        .AutoObtainSetting = _
                            WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", NamespaceManager).Value
                    End If

                    If WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", NamespaceManager) IsNot Nothing Then
                        .Enable = _
                            WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", NamespaceManager).Value
                    End If

                    If WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", NamespaceManager) IsNot Nothing Then
                        .NodeType = _
                            WindowsNetworkNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", NamespaceManager).Value
                    End If

                    ' Windows設定内のサーバーリストが取得できる場合、Windowsサーバーに値を設定する
                    WinsServerNodeList = Document.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")

                    .WinsServerList = Nothing
                    ' A fresh empty list drops any servers the serializer produced, so the list
                    ' holds only what the loop below adds.
                    .WinsServerList = New CWinsServerList

                    For Each WinsServerNode In WinsServerNodeList
                        WinsServer = New CWinsServer()

                        ' The paths are relative, so they read only the children of this Server.
                        WinsServer.Index = isNullStr(WinsServerNode.SelectSingleNode("Index/text()", NamespaceManager))
                        WinsServer.IpAddress = isNullStr(WinsServerNode.SelectSingleNode("IpAddress/text()", NamespaceManager))
                        ' When a Server has no Priority text, Priority is left at the value a new
                        ' CWinsServer starts with.
                        If WinsServerNode.SelectSingleNode("Priority/text()", NamespaceManager) IsNot Nothing Then
                           WinsServer.Priority = isNullStr(WinsServerNode.SelectSingleNode("Priority/text()", NamespaceManager))
                        End If
                        ' A copy is stored, and WinsServer is created anew on each pass anyway.
                        .WinsServerList.Add(WinsServer.Copy())
                        Count = Count + 1
                    Next

                    ' This pads the list to at least two entries. For Count = 0 the loop runs for
                    ' 0 and 1 and adds two blank servers, for Count = 1 it adds one, and for Count
                    ' of 2 or more it adds none.
                    For Count = Count To 1
                        WinsServer = New CWinsServer
                        .WinsServerList.Add(WinsServer.Copy())
                    Next

                End With
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure after loading, including a missing WindowsNetwork element or a failed
            ' deserialize, ends up here.
            Return False
        Finally
            Serializer = Nothing
            MessageElementObject = Nothing

        End Try

    End Function


    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="AuthCapability">変換後の値を格納するスキーマオブジェクト</param>
    ''' <returns>成否</returns>
    Public Shared Function SetAuthCapability( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef AuthCapability As v4.DataObjectV515s.Device.UserAuth.CAuthCapability _
                    ) As Boolean

        ' Only LoadXml lies outside the Try below, so only malformed XML escapes as an exception.
        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageAuthCapabilityNode As XmlNode
        Try
            ' This check uses the m prefix, so the response element must be in MessageNamespace.
            ' MaxEntry is then searched without a prefix, so it must be in no namespace.
            MessageAuthCapabilityNode = Document.SelectSingleNode("//m:AppResGetAuthCapability", NamespaceManager)
            If MessageAuthCapabilityNode Is Nothing Then
                Return False
            End If

            ''' MaxEntryタグ情報の取得
            AuthCapability.MaxEntry = _
                Document.SelectSingleNode("//MaxEntry/text()").Value()

            ' Reaching here means MaxEntry had text. If it had none, Value was called on Nothing,
            ' and the catch below leads to False.
            Return True
        Catch ex As Exception
            MessageAuthCapabilityNode = Nothing
        End Try

        Return False
    End Function

    '====================================================================
    '機能ごとの状態取得を行う
    '====================================================================
    Public Shared Function SetEnableFunctionInfo( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef EnableFunctionInfo As v4.DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo _
                    ) As Boolean

        ' This function has no Try, so malformed XML or any missing required text throws to the
        ' caller.
        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        ' The response element must be in MessageNamespace for the function to go on; without it
        ' nothing on the caller's object is changed.
        Dim MessageEnableFunctionInfoNode As XmlNode = Document.SelectSingleNode("//m:AppResGetEnableFunctionInfo", NamespaceManager)
        If MessageEnableFunctionInfoNode Is Nothing Then
            Return False
        End If

        '装置シリアル番号
        EnableFunctionInfo.DeviceSerialNumber = _
            Document.SelectSingleNode("//DeviceSerialNumber/text()").Value()

        ' FunctionStatusListノードが見つかった場合,クリアしてインスタンス生成
        Dim FunctionStatus As v4.DataObjectV515s.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
        ' The list is always replaced, so a message with no FunctionStatus elements leaves an
        ' empty list rather than the caller's old one.
        EnableFunctionInfo.FunctionStatusList = New CFunctionStatusList()

        'XMLから要素リストをごっそりとってくる
        Dim i As Integer
        i = 0

        For Each MessageNode As XmlNode In Document.SelectNodes("//FunctionStatusList/FunctionStatus")
            ' FunctionStatusインスタンス生成
            FunctionStatus = New CFunctionStatus()

            ' A // path ignores MessageNode and lists every FunctionCode text in the document;
            ' Item(i) pairs the i-th code with the i-th FunctionStatus. For the second element, i
            ' = 1 takes the second code. Each FunctionStatus therefore needs both texts, since
            ' XmlNodeList.Item returns Nothing past the end, and Value then throws.
            FunctionStatus.FunctionCode = MessageNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(i).Value()
            FunctionStatus.Status = MessageNode.SelectNodes("//FunctionStatus/Status/text()").Item(i).Value()

            ' A copy is added, so the list does not share the FunctionStatus instance made on this
            ' pass.
            EnableFunctionInfo.FunctionStatusList.Add(FunctionStatus.Copy)
            i = i + 1
        Next

        Return True

    End Function

    '====================================================================
    'セキュリティー設定
    '====================================================================
    Public Shared Function SetSecuritySetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef Security As v4.DataObjectV515s.Device.AdminSetting.Permanent.CSecurity _
                    ) As Boolean

        ' LoadXml is outside the Try, so malformed XML still reaches the caller.
        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        Document.LoadXml(xmlMessage)
        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageSecurityNode As XmlNode
        Try
            MessageSecurityNode = Document.SelectSingleNode("//Security")
            ' After this check, SecurityLevel, HddOverwriteErase, AdminSettingLevel,
            ' PasswordAgreement, HddEncipher, CopyGuardEnable and PasswordCopyEnable are read with
            ' no null test. A missing one makes the function return False, but the fields set
            ' before it stay changed.
            If MessageSecurityNode Is Nothing Then
                Return False
            End If

            'セキュリティレベル情報の取得
            Security.SecurityLevel = _
                Document.SelectSingleNode("//Security/SecurityLevel/text()").Value()

            'HDD上書き消去の抽出
            Security.HddOverwriteErase = _
                Document.SelectSingleNode("//Security/HddOverwriteErase/text()").Value()

            '管理者権限の制限の抽出
            Security.AdminSettingLevel = _
                Document.SelectSingleNode("//Security/AdminSettingLevel/text()").Value()

            'パスワード入力の同意情報の取得
            Security.PasswordAgreement = _
                Document.SelectSingleNode("//Security/PasswordAgreement/text()").Value()

            'HDDの暗号化情報の抽出
            Security.HddEncipher = _
                Document.SelectSingleNode("//Security/HddEncipher/text()").Value()

            '最小パスワード入力文字数の抽出
            MessageSecurityNode = Document.SelectSingleNode("//Security/MinPasswordLength/text()")
            ' The text() test is also Nothing for an empty MinPasswordLength element, so both a
            ' missing and an empty element give the string "8".
            If MessageSecurityNode Is Nothing Then
                ' ラクーン本番は最小パスワードタグが存在しないため
                ' 最小パスワードタグが存在しない場合、デフォルト値が返却される
                Security.MinPasswordLength = "8"
            Else
                Security.MinPasswordLength = _
                    Document.SelectSingleNode("//Security/MinPasswordLength/text()").Value()
            End If

            'ログ暗号パスワードの抽出
            MessageSecurityNode = Document.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
            ' This and the later fields with a null test are optional; when absent, the caller's
            ' value is left unchanged.
            If MessageSecurityNode IsNot Nothing Then
                Security.HddLogEncipherPassword = MessageSecurityNode.Value()
            End If

            'ログの取り出し許可設定の抽出
            MessageSecurityNode = Document.SelectSingleNode("//Security/LogTakingOutPermission/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.LogTakingOutPermission = MessageSecurityNode.Value()
            End If

            'コピーガード利用許可の情報の抽出
            Security.CopyGuardEnable = _
                Document.SelectSingleNode("//Security/CopyGuardEnable/text()").Value()

            'パスワードコピー利用許可の情報の抽出
            Security.PasswordCopyEnable = _
                Document.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value()

            'FIPSモードの利用許可設定の抽出
            MessageSecurityNode = Document.SelectSingleNode("//Security/FipsModeEnable/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.FipsModeEnable = MessageSecurityNode.Value()
            End If

            'オペレータログ送信の抽出
            MessageSecurityNode = Document.SelectSingleNode("//Security/SendOperatorLog/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.SendOperatorLog = MessageSecurityNode.Value()
            End If

            'SSL/TLS通信用証明書の抽出
            MessageSecurityNode = Document.SelectSingleNode("//Security/SslCertificate/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.SslCertificate = Document.SelectSingleNode("//Security/SslCertificate/text()").Value()
            End If

            'InspectLogのNode存在チェック
            '取得できればそのまま格納
            MessageSecurityNode = Document.SelectSingleNode("//Security/InspectLog/Enable/text()")
            If MessageSecurityNode IsNot Nothing Then
                ' This writes into the existing Security.InspectLog object; if that object were
                ' Nothing, the exception would be caught and the result would be False.
                Security.InspectLog.Enable = _
                    MessageSecurityNode.Value()
            End If

            'OverWiteのNode存在チェック
            '取得できればそのまま格納
            MessageSecurityNode = Document.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.InspectLog.OverWrite = _
                    MessageSecurityNode.Value()
            End If


            'HoldBoxJobのNode存在チェック
            '取得できればそのまま格納
            MessageSecurityNode = Document.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
            If MessageSecurityNode IsNot Nothing Then
                ' HoldBoxJob is written in place in the same way, so it must already exist on
                ' Security.
                Security.HoldBoxJob.Enable = _
                    MessageSecurityNode.Value()
            End If

            'HoldBoxJobのNode存在チェック
            '取得できればそのまま格納
            MessageSecurityNode = Document.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.HoldBoxJob.PrintAndDelete = _
                    MessageSecurityNode.Value()
            End If

            'HoldBoxJobのNode存在チェック
            '取得できればそのまま格納
            MessageSecurityNode = Document.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
            If MessageSecurityNode IsNot Nothing Then
                Security.HoldBoxJob.PrintAndDelete = _
                    MessageSecurityNode.Value()
            End If

            'ImageLogSendMode
            MessageSecurityNode = Document.SelectSingleNode("//Security/ImageLogSendMode/text()")
            ' ImageLogSendMode is optional like the other tested fields.
            If MessageSecurityNode IsNot Nothing Then
                Security.ImageLogSendMode = _
                    MessageSecurityNode.Value()
            End If


            ' True means Security existed and every required field had text; optional fields may
            ' still be untouched.
            Return True
        Catch ex As Exception
            ' Fields assigned before the exception are not rolled back.
            MessageSecurityNode = Nothing
        End Try
        Return False

    End Function

    '====================================================================
    '管理者情報設定
    '====================================================================
    Public Shared Function SetAdminPermanentSetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef Admin As v4.DataObjectV515s.Device.AdminSetting.Permanent.CAdmin _
                    ) As Boolean

        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        ' LoadXml is not inside the Try, so only parse errors escape to the caller.
        Document.LoadXml(xmlMessage)
        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageAdminNode As XmlNode
        Try
            ' Any Admin element in no namespace passes this check; without one, nothing is
            ' changed.
            MessageAdminNode = Document.SelectSingleNode("//Admin")
            If MessageAdminNode Is Nothing Then
                Return False
            End If

            '管理者住所の抽出
            MessageAdminNode = Document.SelectSingleNode("//Admin/Address")
            ' When Address exists but is empty, its text() is Nothing, and that Nothing is what
            ' isNullStr receives.
            If MessageAdminNode IsNot Nothing Then
                Admin.Address = _
                 isNullStr(Document.SelectSingleNode("//Admin/Address/text()", NamespaceManager))
            End If

            '内線番号の抽出
            MessageAdminNode = Document.SelectSingleNode("//InternalTelephone")
            ' This presence test matches an InternalTelephone element anywhere in the message,
            ' while the value is read from under Admin only.
            If MessageAdminNode IsNot Nothing Then
                Admin.InternalTelephone = _
                  isNullStr(Document.SelectSingleNode("//Admin/InternalTelephone/text()", NamespaceManager))
            End If

            '管理者名の抽出
            MessageAdminNode = Document.SelectSingleNode("//Admin/Name")
            If MessageAdminNode IsNot Nothing Then
                Admin.Name = _
                  isNullStr(Document.SelectSingleNode("//Admin/Name/text()", NamespaceManager))
            End If

            ' Each of the three fields is optional, so True does not mean any of them was present.
            Return True

        Catch ex As Exception
            MessageAdminNode = Nothing
        End Try

        Return False
    End Function

    '====================================================================
    'システム設定(Panelタグ)の変換
    '====================================================================
    Public Shared Function SetPanelSetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef Panel As v4.DataObjectV515s.Device.AdminSetting.Permanent.CPanel _
                    ) As Boolean

        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        ' As elsewhere, malformed XML throws from LoadXml before the Try starts.
        Document.LoadXml(xmlMessage)
        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageSystemNode As XmlNode = Document.SelectSingleNode("//Panel")
        Try
            MessageSystemNode = Document.SelectSingleNode("//Panel")
            ' After this check, AdfReset, AutoClearByUser, CopyDisplay, JobDisplay, Language and
            ' Unit are required. A missing one throws, is caught, and gives False after the
            ' earlier ones are written.
            If MessageSystemNode Is Nothing Then
                Return False
            End If
            ' Panel要件箇所の抽出
            Panel.AdfReset = _
                Document.SelectSingleNode("//Panel/AdfReset/text()", NamespaceManager).Value()
            Panel.AutoClearByUser = _
                Document.SelectSingleNode("//Panel/AutoClearByUser/text()", NamespaceManager).Value()
            Panel.CopyDisplay = _
                Document.SelectSingleNode("//Panel/CopyDisplay/text()", NamespaceManager).Value()
            Panel.JobDisplay = _
                Document.SelectSingleNode("//Panel/JobDisplay/text()", NamespaceManager).Value()
            Panel.Language = _
                Document.SelectSingleNode("//Panel/Language/text()", NamespaceManager).Value()
            Panel.Unit = _
                Document.SelectSingleNode("//Panel/Unit/text()", NamespaceManager).Value()
            'AutoReset
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/AutoReset/Copy")
            ' Each AutoReset child is optional, but once it is present, both its Enable and Time
            ' texts are required, or the function returns False.
            If MessageSystemNode IsNot Nothing Then
                ' The Copy element is stored in the property named CopyInfo; Box, Fax and Scan map
                ' to properties of the same name.
                Panel.AutoReset.CopyInfo.Enable = _
                    Document.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", NamespaceManager).Value()
                Panel.AutoReset.CopyInfo.Time = _
                    Document.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", NamespaceManager).Value()
            End If
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/AutoReset/Box")
            If MessageSystemNode IsNot Nothing Then
                Panel.AutoReset.Box.Enable = _
                    Document.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", NamespaceManager).Value()
                Panel.AutoReset.Box.Time = _
                    Document.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", NamespaceManager).Value()
            End If
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/AutoReset/Fax")
            If MessageSystemNode IsNot Nothing Then
                Panel.AutoReset.Fax.Enable = _
                    Document.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", NamespaceManager).Value()
                Panel.AutoReset.Fax.Time = _
                Document.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", NamespaceManager).Value()
            End If
            ' 削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/AutoReset/Scan")
            If MessageSystemNode IsNot Nothing Then
                Panel.AutoReset.Scan.Enable = _
                    Document.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", NamespaceManager).Value()
                Panel.AutoReset.Scan.Time = _
                     Document.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", NamespaceManager).Value()
            End If
            'FaxDisplay
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay")
            ' For FaxDisplay, the outer element only gates the block, and each child inside it is
            ' optional and left unchanged when absent.
            If MessageSystemNode IsNot Nothing Then
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.AddressType = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.AutoChangeReceiveDisplay = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.AutoChangeSendDisplay = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.Display = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.Page = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.SearchKey = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.FaxDisplay.WellUse = MessageSystemNode.Value()
                End If
            End If
            'InitialMode
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/InitialMode")
            If MessageSystemNode IsNot Nothing Then
                ' The InitialMode Copy value likewise goes into CopyInfo; InitialMode,
                ' NextJobReset and ScanDisplay follow the same gate-then-optional pattern as
                ' FaxDisplay.
                MessageSystemNode = Document.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.InitialMode.CopyInfo = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.InitialMode.Fax = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.InitialMode.Scan = MessageSystemNode.Value()
                End If
            End If
            'NextJobReset
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/NextJobReset")
            If MessageSystemNode IsNot Nothing Then
                MessageSystemNode = Document.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.NextJobReset.Direction = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.NextJobReset.Send = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.NextJobReset.Staple = MessageSystemNode.Value()
                End If
            End If
            'ScanDisplay
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/ScanDisplay")
            If MessageSystemNode IsNot Nothing Then
                MessageSystemNode = Document.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.ScanDisplay.AddressTypeDisplay = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.ScanDisplay.Display = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.ScanDisplay.Page = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.ScanDisplay.SearchKey = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.ScanDisplay.WellUse = MessageSystemNode.Value()
                End If
            End If
            'SystemAutoReset
            '削除不能
            MessageSystemNode = Document.SelectSingleNode("//Panel/SystemAutoReset")
            ' SystemAutoReset uses the same pattern: all three children are optional inside the
            ' gate.
            If MessageSystemNode IsNot Nothing Then
                MessageSystemNode = Document.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.SystemAutoReset.DefaultInfo = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.SystemAutoReset.Enable = MessageSystemNode.Value()
                End If
                MessageSystemNode = Document.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                If MessageSystemNode IsNot Nothing Then
                    Panel.SystemAutoReset.Time = MessageSystemNode.Value()
                End If
            End If

            ' True means Panel existed and its required values and any present AutoReset pairs
            ' were read.
            Return True

        Catch ex As Exception
            ' Values written before the failure stay on the caller's Panel object.
            MessageSystemNode = Nothing
        End Try

        Return False
    End Function
    '====================================================================
    'システム設定
    '====================================================================
    Public Shared Function SetSystemSetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef SystemPermanentSetting As v4.DataObjectV515s.Device.AdminSetting.Permanent.CSystemPermanentSetting _
                    ) As Boolean


        Dim Document As New XmlDocument
        Document.XmlResolver = Nothing
        ' LoadXml throws to the caller on malformed XML, since the Try starts later.
        Document.LoadXml(xmlMessage)
        Dim NamespaceManager As New XmlNamespaceManager(Document.NameTable)
        NamespaceManager.AddNamespace("m", MessageNamespace)

        Dim MessageSystemNode As XmlNode = Document.SelectSingleNode("//System")
        Try
            MessageSystemNode = Document.SelectSingleNode("//System")
            ' A System element is the only thing the message must have; every value below is
            ' optional.
            If MessageSystemNode Is Nothing Then
                Return False
            End If
            'キー動作方向の情報の抽出
            MessageSystemNode = Document.SelectSingleNode("//System/KeyMode/text()")
            If MessageSystemNode IsNot Nothing Then
                ' KeyMode is copied only when it has text, so an empty element leaves the caller's
                ' value.
                SystemPermanentSetting.KeyMode = MessageSystemNode.Value()
            End If


            '装置名のアドレスの抽出
            MessageSystemNode = Document.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
            If MessageSystemNode IsNot Nothing Then
                ' Both DeviceNameAddrSetting values are written into the existing sub-object. If
                ' it were Nothing, the exception would be caught and the result would be False.
                SystemPermanentSetting.DeviceNameAddrSetting.Address = MessageSystemNode.Value()
            End If

            '装置名のNameの抽出
            MessageSystemNode = Document.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
            If MessageSystemNode IsNot Nothing Then
                SystemPermanentSetting.DeviceNameAddrSetting.Name = MessageSystemNode.Value()
            End If

            ' True is returned even when none of the three optional values were found.
            Return True
        Catch ex As Exception
            MessageSystemNode = Nothing
        End Try

        ' This is reached only after an exception in the Try, with earlier assignments left in
        ' place.
        Return False
    End Function


End Class
End Namespace
