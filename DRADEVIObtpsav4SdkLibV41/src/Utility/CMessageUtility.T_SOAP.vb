' Parses SOAP response messages from a device into caller-supplied data objects, one Shared
' function per setting group: Windows networking with WINS servers, authentication capability,
' enabled functions, security, administrator, panel, system, date and time, operation level and
' storage. Each function loads the string into a fresh XmlDocument and registers MessageNamespace
' under the prefix "m". It then finds the section element and copies text nodes one by one into
' properties of the ByRef object, returning True when the section exists. Only the two AppRes
' wrapper queries use the "m" prefix; every other path is unprefixed and, under XPath 1.0, matches
' only elements with no namespace URI. In every function LoadXml runs outside any Try, so an
' ill-formed message throws to the caller instead of returning False, and no state is shared
' between the functions.
Imports System.Xml

Namespace Utility
        Partial Public Class CMessageUtility

#Region "Panel Functions(SOAP 4.1対応)"

#Region "CreateCommon"

#End Region

#Region "Create Messages"
#End Region

#Region "Process Responses"

#Region "GetAttribute"
#End Region

        ''' <summary>
        ''' Fills DeviceNetworkSetting.WindowsNetwork from the first WindowsNetwork element in the
        ''' message. That element is deserialized with XmlSerializer into a CWindowsNetwork, and
        ''' then the WINS fields and server list are read again by XPath and assigned over the
        ''' deserialized values. Returns True on success. Returns False when deserialization yields
        ''' Nothing or any step throws, including a missing WindowsNetwork element, whose Nothing
        ''' node makes OuterXml throw. On a False return after WindowsNetwork was assigned, the
        ''' object may already be partly updated.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, _
                                                       ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ''
            ' 機能：メッセージからデバイスのWindowsネットワーク設定を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '                      （AppResGetAttribute_DeviceNetworkSetting)
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　DeviceNetworkSetting : デバイスのWindowsネットワーク設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As XmlDocument
            Dim NamespaceManager As XmlNamespaceManager
            Dim Node As XmlNode
            Dim WinsServerNode As XmlNode
            Dim WinsServerNodeList As XmlNodeList
            Dim DeserializeObject As Object
            Dim WinsServer As DataObjectV41.Device.AdminSetting.Network.Parameter.CWinsServer
            Dim LoopCounter As Integer
            Dim Serializer As System.Xml.Serialization.XmlSerializer

            XmlDoc = New XmlDocument
            XmlDoc.LoadXml(xmlMessage)

            NamespaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            NamespaceManager.AddNamespace("m", MessageNamespace)
            ' This unprefixed query ignores NamespaceManager, so it finds only a WindowsNetwork
            ' element in no namespace; a Nothing result is not checked here and surfaces inside
            ' the Try when OuterXml is read.
            Node = XmlDoc.SelectSingleNode("//WindowsNetwork")
            ' LoopCounter counts the parsed WINS servers; the padding loop after the server list
            ' depends on it starting at zero.
            LoopCounter = 0

            Try

                '逆シリアル化する（XMLから変換する）
                Serializer = New System.Xml.Serialization.XmlSerializer _
                    (GetType(DataObjectV41.Device.AdminSetting.Network.CWindowsNetwork))
                DeserializeObject = Serializer.Deserialize( _
                    New System.IO.StringReader(Node.OuterXml))

                ' A Nothing result from Deserialize is reported as False without touching
                ' DeviceNetworkSetting.
                If Not DeserializeObject Is Nothing Then

                    ' The deserialized object replaces whatever WindowsNetwork held before;
                    ' DirectCast matches the type the serializer was built for.
                    DeviceNetworkSetting.WindowsNetwork = DirectCast(DeserializeObject, DataObjectV41.Device.AdminSetting.Network.CWindowsNetwork)

                    ' Each query below begins with "//", which XPath evaluates from the document
                    ' root even when called on Node, so the first matching element in document
                    ' order wins. Wins must already exist on the deserialized CWindowsNetwork; a
                    ' Nothing there throws and the function returns False.
                    With DeviceNetworkSetting.WindowsNetwork.Wins

                        'WINS設定
                        If Node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", NamespaceManager) IsNot Nothing Then
                            .AutoObtainSetting = Node.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", _
                                                                             NamespaceManager).Value
                        End If

                        'WINS設定
                        If Node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", NamespaceManager) IsNot Nothing Then
                            .Enable = Node.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", _
                                                                             NamespaceManager).Value
                        End If

                        'WINSノードタイプ設定
                        If Node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", NamespaceManager) IsNot Nothing Then
                            .NodeType = Node.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", _
                                                                             NamespaceManager).Value
                        End If
                        'サーバーリスト
                        WinsServerNodeList = XmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
                        ' The list is replaced outright, so servers set by deserialization are
                        ' discarded and only the XPath results remain.
                        .WinsServerList = Nothing
                        .WinsServerList = New DataObjectV41.Device.AdminSetting.Network.Parameter.CWinsServerList
                        For Each WinsServerNode In WinsServerNodeList
                            WinsServer = New DataObjectV41.Device.AdminSetting.Network.Parameter.CWinsServer
                            'Index
                            WinsServer.Index = isNullStr(WinsServerNode.SelectSingleNode("Index/text()", _
                                                                                    NamespaceManager))
                            'IpAddress
                            WinsServer.IpAddress = isNullStr(WinsServerNode.SelectSingleNode("IpAddress/text()", _
                                                                                        NamespaceManager))
                            'Priority
                            If WinsServerNode.SelectSingleNode("Priority/text()", NamespaceManager) IsNot Nothing Then
                                WinsServer.Priority = isNullStr(WinsServerNode.SelectSingleNode("Priority/text()", NamespaceManager))
                            End If

                            ' The list stores the result of Copy, and WinsServer is reassigned to
                            ' a new instance on the next pass.
                            .WinsServerList.Add(WinsServer.Copy)
                            LoopCounter += 1
                        Next
                        ' The loop runs from the parsed count up to 1, so the list is padded with
                        ' blank servers to at least two. With 0 parsed it runs twice (0 and 1),
                        ' with 1 parsed it runs once, and with 2 or more it does not run. For
                        ' example, a response with one Server element yields a list of two, the
                        ' second a blank CWinsServer.
                        For LoopCounter = LoopCounter To 1
                            WinsServer = New DataObjectV41.Device.AdminSetting.Network.Parameter.CWinsServer
                            .WinsServerList.Add(WinsServer.Copy)
                        Next

                    End With
                    Return True
                Else
                    Return False
                End If
            Catch ex As System.Exception
                Return False
            Finally
                ' Finally runs on every exit from the Try, including the Return statements inside
                ' it.
                Serializer = Nothing
                DeserializeObject = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Sets only AuthCapability.MaxEntry, and only once an AppResGetAuthCapability element in
        ''' MessageNamespace is found; returns False when that wrapper is absent. If MaxEntry is
        ''' missing, .Value on Nothing throws, and the Catch returns nothing explicitly, so the
        ''' function ends with the Boolean default of False.
        ''' </summary>
        Public Shared Function SetAuthCapability(ByVal xmlMessage As String, _
                                                 ByVal MessageNamespace As String, _
                                                 ByRef AuthCapability As DataObjectV41.Device.UserAuth.CAuthCapability) As Boolean
            ''
            ' 機能：メッセージからデバイスの認証機能情報を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '                      （AppResGetAuthCapability)
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　AuthCapability : デバイスの認証機能情報
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As XmlDocument
            Dim NamespaceManager As XmlNamespaceManager
            Dim nodeList As XmlNode

            XmlDoc = New XmlDocument
            XmlDoc.LoadXml(xmlMessage)

            NamespaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            NamespaceManager.AddNamespace("m", MessageNamespace)
            Try
                ' This wrapper check is the only query here that uses the "m" prefix.
                nodeList = XmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", NamespaceManager)
                If nodeList Is Nothing Then
                    Return False
                Else
                    ' The MaxEntry query is unprefixed and document-wide, so the first MaxEntry
                    ' text anywhere in the message is used, even one outside the wrapper found
                    ' above.
                    AuthCapability.MaxEntry = XmlDoc.SelectSingleNode("//MaxEntry/text()").Value
                    Return True
                End If
            Catch ex As Exception
                ' After this Catch, control reaches End Function, and Visual Basic returns False,
                ' the default value for Boolean.
                nodeList = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Reads the device serial number and a list of function code and status pairs once an
        ''' AppResGetEnableFunctionInfo element in MessageNamespace is found, returning False only
        ''' when that wrapper is absent. A missing DeviceSerialNumber or any failure in the loop
        ''' throws to the caller instead of producing False. EnableFunctionInfo may then hold a
        ''' serial number and a partial list.
        ''' </summary>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, _
                                                     ByVal MessageNamespace As String, _
                                                     ByRef EnableFunctionInfo As DataObjectV41.Device.AdminInfo.CEnableFunctionInfo) As Boolean
            ''
            ' 機能：メッセージからデバイスのEnableFunctionInfo設定を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '                      （AppResGetEnableFunctionInfo)
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　EnableFunctionInfo : デバイスの有効機能情報
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As XmlDocument
            Dim NamespaceManager As XmlNamespaceManager
            Dim nodeList As XmlNode
            Dim FunctionStatusNode As XmlNode
            Dim FunctionStatus As DataObjectV41.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
            Dim LoopCounter As Integer

            XmlDoc = New XmlDocument
            XmlDoc.LoadXml(xmlMessage)

            NamespaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            NamespaceManager.AddNamespace("m", MessageNamespace)

            nodeList = XmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", NamespaceManager)
            If nodeList Is Nothing Then
                Return False
            End If

            ' Required field: without a DeviceSerialNumber text node, .Value on Nothing throws.
            EnableFunctionInfo.DeviceSerialNumber = XmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            ' A new list replaces any previous one, so repeated calls never accumulate entries.
            EnableFunctionInfo.FunctionStatusList = New DataObjectV41.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

            LoopCounter = 0
            ' This query is document-wide and unprefixed; entries are handled in document order,
            ' and LoopCounter is the zero-based position of the current entry.
            For Each FunctionStatusNode In XmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
                FunctionStatus = New DataObjectV41.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus

                ' Positional pairing applies here. The absolute path returns every
                ' FunctionCode and Status in the document, and Item(LoopCounter) picks the one for
                ' this entry. If there are fewer values than entries, Item returns Nothing and
                ' .Value throws. There is no Try in this method, so the exception reaches the
                ' caller.
                FunctionStatus.FunctionCode = FunctionStatusNode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(LoopCounter).Value
                FunctionStatus.Status = FunctionStatusNode.SelectNodes("//FunctionStatus/Status/text()").Item(LoopCounter).Value

                EnableFunctionInfo.FunctionStatusList.Add(FunctionStatus.Copy)

                LoopCounter += 1
            Next

            Return True

        End Function

        ''' <summary>
        ''' Copies seven required security fields and several optional ones into Security, gated by
        ''' the first Security element in the document. Returns False when there is no Security
        ''' element or when any required text node is missing; in the latter case, fields assigned
        ''' before the failure stay changed. InspectLog and HoldBoxJob are written through, so they
        ''' must already exist on Security; a Nothing there throws and is reported as False.
        ''' </summary>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef Security As DataObjectV41.Device.AdminSetting.Permanent.CSecurity) As Boolean
            ''
            ' 機能：メッセージからデバイスのセキュリティ設定を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　Security : デバイスのセキュリティ設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim NamespaceManager As XmlNamespaceManager
            XmlDoc.LoadXml(xmlMessage)

            NamespaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            NamespaceManager.AddNamespace("m", MessageNamespace)
            Try

                Dim nodeList As XmlNode

                ' This lookup only gates the method. The field paths below are also document-wide
                ' rather than relative to this node.
                nodeList = XmlDoc.SelectSingleNode("//Security")
                If nodeList Is Nothing Then
                    Return False
                End If

                ' These seven assignments are required: a missing or empty element makes .Value on
                ' Nothing throw, jumping to the Catch with the earlier fields already set. For
                ' example, a response lacking HddEncipher leaves SecurityLevel, HddOverwriteErase,
                ' AdminSettingLevel and PasswordAgreement updated and returns False.
                Security.SecurityLevel = XmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = XmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = XmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = XmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                Security.HddEncipher = XmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value
                Security.CopyGuardEnable = XmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                Security.PasswordCopyEnable = XmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                ' SslCertificate and the following log and hold-box settings are optional; when
                ' one is absent, the existing property value is left untouched.
                nodeList = XmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If Not nodeList Is Nothing Then
                    Security.SslCertificate = XmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If
                'ログ設定
                nodeList = XmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If Not nodeList Is Nothing Then
                    Security.InspectLog.Enable = nodeList.Value
                End If
                nodeList = XmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If Not nodeList Is Nothing Then
                    Security.InspectLog.OverWrite = nodeList.Value
                End If
                'ボックスジョブホールド設定
                nodeList = XmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                If Not nodeList Is Nothing Then
                    Security.HoldBoxJob.Enable = nodeList.Value
                End If
                nodeList = XmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Not nodeList Is Nothing Then
                    Security.HoldBoxJob.PrintAndDelete = nodeList.Value
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Copies the address, internal telephone and name into Admin, each only when its element
        ''' is found, so all three are optional. Returns False when there is no Admin element, True
        ''' otherwise, and False as well if a property assignment throws.
        ''' </summary>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef Admin As DataObjectV41.Device.AdminSetting.Permanent.CAdmin) As Boolean
            ''
            ' 機能：メッセージからデバイスの管理者設定を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　Admin : デバイスの管理者設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim nodeList As XmlNode
            Dim nameSpaceManager As XmlNamespaceManager

            XmlDoc.LoadXml(xmlMessage)

            nameSpaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)
            Try

                nodeList = XmlDoc.SelectSingleNode("//Admin")
                If nodeList Is Nothing Then
                    Return False
                End If

                'アドレス情報
                nodeList = XmlDoc.SelectSingleNode("//Admin/Address")
                If Not nodeList Is Nothing Then
                    Admin.Address = isNullStr(XmlDoc.SelectSingleNode("//Admin/Address/text()", nameSpaceManager))
                End If

                '内線番号情報
                nodeList = XmlDoc.SelectSingleNode("//InternalTelephone")
                If Not nodeList Is Nothing Then
                    Admin.InternalTelephone = isNullStr(XmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", nameSpaceManager))
                End If

                '名称
                nodeList = XmlDoc.SelectSingleNode("//Admin/Name")
                If Not nodeList Is Nothing Then
                    Admin.Name = isNullStr(XmlDoc.SelectSingleNode("//Admin/Name/text()", nameSpaceManager))
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fills Panel from the Panel element. Six basic fields are required, while the auto-reset,
        ''' fax display, initial mode, next-job reset, scan display and system auto-reset groups are
        ''' each read only when their group element exists. Returns False when Panel is absent or
        ''' any required value is missing, leaving earlier assignments in place. AutoReset,
        ''' FaxDisplay, InitialMode, NextJobReset, ScanDisplay and SystemAutoReset are written
        ''' through, so they must already exist on Panel.
        ''' </summary>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef Panel As DataObjectV41.Device.AdminSetting.Permanent.CPanel) As Boolean
            ''
            ' 機能：メッセージからデバイスのパネルを抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　Panel : デバイスのパネル設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim nameSpaceManager As XmlNamespaceManager

            XmlDoc.LoadXml(xmlMessage)

            nameSpaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            ' This lookup is repeated inside the Try, and only the second result is tested.
            Dim nodeList As XmlNode = XmlDoc.SelectSingleNode("//Panel")
            Try

                '基本パネル設定
                nodeList = XmlDoc.SelectSingleNode("//Panel")
                If nodeList Is Nothing Then
                    Return False
                End If

                '基本パネル
                Panel.AdfReset = XmlDoc.SelectSingleNode("//Panel/AdfReset/text()", nameSpaceManager).Value
                Panel.AutoClearByUser = XmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", nameSpaceManager).Value
                Panel.CopyDisplay = XmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", nameSpaceManager).Value
                Panel.JobDisplay = XmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", nameSpaceManager).Value
                Panel.Language = XmlDoc.SelectSingleNode("//Panel/Language/text()", nameSpaceManager).Value
                Panel.Unit = XmlDoc.SelectSingleNode("//Panel/Unit/text()", nameSpaceManager).Value

                '自動リセット
                nodeList = XmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
                If Not nodeList Is Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = XmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", nameSpaceManager).Value
                    Panel.AutoReset.CopyInfo.Time = XmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", nameSpaceManager).Value
                End If

                nodeList = XmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
                If Not nodeList Is Nothing Then
                    Panel.AutoReset.Box.Enable = XmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", nameSpaceManager).Value
                    Panel.AutoReset.Box.Time = XmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", nameSpaceManager).Value
                End If

                nodeList = XmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
                If Not nodeList Is Nothing Then
                    Panel.AutoReset.Fax.Enable = XmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", nameSpaceManager).Value
                    Panel.AutoReset.Fax.Time = XmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", nameSpaceManager).Value
                End If

                nodeList = XmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
                If Not nodeList Is Nothing Then
                    Panel.AutoReset.Scan.Enable = XmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", nameSpaceManager).Value
                    Panel.AutoReset.Scan.Time = XmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", nameSpaceManager).Value
                End If

                'ファクス画面設定
                nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay")
                If Not nodeList Is Nothing Then
                    '宛先種別
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.AddressType = nodeList.Value
                    End If
                    '受信モード変更方法
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = nodeList.Value
                    End If
                    '送信モード変更方法
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = nodeList.Value
                    End If
                    '表示項目
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.Display = nodeList.Value
                    End If
                    '表示ページ
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.Page = nodeList.Value
                    End If
                    '宛先検索キー
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.SearchKey = nodeList.Value
                    End If
                    '実行して送信
                    nodeList = XmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If Not nodeList Is Nothing Then
                        Panel.FaxDisplay.WellUse = nodeList.Value
                    End If
                End If

                '初期画面
                nodeList = XmlDoc.SelectSingleNode("//Panel/InitialMode")
                If Not nodeList Is Nothing Then
                    'Copy
                    nodeList = XmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If Not nodeList Is Nothing Then
                        ' The Copy element maps to the CopyInfo property, as it does under
                        ' AutoReset.
                        Panel.InitialMode.CopyInfo = nodeList.Value
                    End If
                    'Fax
                    nodeList = XmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If Not nodeList Is Nothing Then
                        Panel.InitialMode.Fax = nodeList.Value
                    End If
                    'Scan
                    nodeList = XmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If Not nodeList Is Nothing Then
                        Panel.InitialMode.Scan = nodeList.Value
                    End If
                End If

                '次ジョブリセット設定
                nodeList = XmlDoc.SelectSingleNode("//Panel/NextJobReset")
                If Not nodeList Is Nothing Then

                    '次ジョブ継続設定(方向)
                    nodeList = XmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If Not nodeList Is Nothing Then
                        Panel.NextJobReset.Direction = nodeList.Value
                    End If
                    '次ジョブ継続設定(Send)
                    nodeList = XmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If Not nodeList Is Nothing Then
                        Panel.NextJobReset.Send = nodeList.Value
                    End If
                    '次ジョブ継続設定(ステープル)
                    nodeList = XmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If Not nodeList Is Nothing Then
                        Panel.NextJobReset.Staple = nodeList.Value
                    End If
                End If

                'スキャン画面設定
                nodeList = XmlDoc.SelectSingleNode("//Panel/ScanDisplay")
                If Not nodeList Is Nothing Then
                    '宛先種別
                    nodeList = XmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If Not nodeList Is Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = nodeList.Value
                    End If
                    '表示項目
                    nodeList = XmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If Not nodeList Is Nothing Then
                        Panel.ScanDisplay.Display = nodeList.Value
                    End If
                    '表示ページ
                    nodeList = XmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If Not nodeList Is Nothing Then
                        Panel.ScanDisplay.Page = nodeList.Value
                    End If
                    '宛先検索キー
                    nodeList = XmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If Not nodeList Is Nothing Then
                        Panel.ScanDisplay.SearchKey = nodeList.Value
                    End If
                    '実行して送信
                    nodeList = XmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If Not nodeList Is Nothing Then
                        Panel.ScanDisplay.WellUse = nodeList.Value
                    End If
                End If

                'システム画面自動リセット設定
                nodeList = XmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
                If Not nodeList Is Nothing Then
                    '画面指定固定
                    nodeList = XmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If Not nodeList Is Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = nodeList.Value
                    End If
                    '有効/無効設定
                    nodeList = XmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If Not nodeList Is Nothing Then
                        Panel.SystemAutoReset.Enable = nodeList.Value
                    End If
                    '指定時間
                    nodeList = XmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If Not nodeList Is Nothing Then
                        Panel.SystemAutoReset.Time = nodeList.Value
                    End If
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the key mode and the device name and address from under System, each optional.
        ''' Returns False only when System is absent or an assignment throws, such as when
        ''' DeviceNameAddrSetting is Nothing.
        ''' </summary>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef SystemPermanentSetting As DataObjectV41.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
            ''
            ' 機能：メッセージからデバイスのシステム設定を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　SystemPermanentSetting : デバイスのシステム設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim nameSpaceManager As XmlNamespaceManager

            XmlDoc.LoadXml(xmlMessage)

            nameSpaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            ' This lookup is repeated inside the Try, and only the second result is tested.
            Dim nodeList As XmlNode = XmlDoc.SelectSingleNode("//System")
            Try

                nodeList = XmlDoc.SelectSingleNode("//System")
                If nodeList Is Nothing Then
                    Return False
                End If

                'Key
                nodeList = XmlDoc.SelectSingleNode("//System/KeyMode/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.KeyMode = nodeList.Value
                End If

                nodeList = XmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = nodeList.Value
                End If

                nodeList = XmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = nodeList.Value
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Copies date, time, second time zone and summer time values into the CDateTimeSetting
        ''' passed as SystemPermanentSetting. Every leaf is optional, so the result is False only
        ''' when DateTime is absent or an assignment throws, for instance when ComDateTime,
        ''' TimeZone2 or SummerTime is Nothing.
        ''' </summary>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef SystemPermanentSetting As DataObjectV41.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            ''
            ' 機能：メッセージからデバイスの日時設定を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　SystemPermanentSetting : デバイスの日時設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim nameSpaceManager As XmlNamespaceManager

            XmlDoc.LoadXml(xmlMessage)

            nameSpaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            Dim nodeList As XmlNode = XmlDoc.SelectSingleNode("//DateTime")
            Try

                '日時設定
                nodeList = XmlDoc.SelectSingleNode("//DateTime")
                If nodeList Is Nothing Then
                    Return False
                End If

                '年
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = nodeList.Value
                End If

                '月
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = nodeList.Value
                End If

                '日
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = nodeList.Value
                End If

                '時
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = nodeList.Value
                End If

                '分
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = nodeList.Value
                End If

                '第2タイムゾーン設定-有効/無効設定
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = nodeList.Value
                End If

                '第2タイムゾーン設定-正負
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = nodeList.Value
                End If

                '第2タイムゾーン設定-時間
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = nodeList.Value
                End If

                '第2タイムゾーン設定-分
                nodeList = XmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = nodeList.Value
                End If

                'サマータイム設定-有効/無効
                nodeList = XmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = nodeList.Value
                End If

                'サマータイム設定-設定値
                nodeList = XmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If Not nodeList Is Nothing Then
                    SystemPermanentSetting.SummerTime.Value = nodeList.Value
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads seven required lock settings and the protect-copy program list into
        ''' OperationLevel. Returns False when OperationLevel is absent or any required text node is
        ''' missing, with earlier fields left set. A fresh program list replaces the old one on each
        ''' call, so a failure inside the loop leaves a list holding only the entries read so far.
        ''' </summary>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef OperationLevel As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            ''
            ' 機能：操作レベル設定を取得
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　OperationLevel : デバイスの操作レベル設定
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim nameSpaceManager As XmlNamespaceManager

            Dim ProtectCopyProgramNode As XmlNode
            Dim ProtectCopyProgramNodeList As XmlNodeList
            Dim ProtectCopyProgram As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

            XmlDoc.LoadXml(xmlMessage)

            nameSpaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim nodeList As XmlNode = XmlDoc.SelectSingleNode("//OperationLevel")
            Try

                nodeList = XmlDoc.SelectSingleNode("//OperationLevel")
                If nodeList Is Nothing Then
                    Return False
                End If

                'レベル
                '宛先変更
                OperationLevel.AddressLock = XmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", nameSpaceManager).Value
                'ジョブ中止
                OperationLevel.DeleteJobLock = XmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nameSpaceManager).Value
                OperationLevel.FromAddressLock2 = XmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", nameSpaceManager).Value
                '倍率
                OperationLevel.MagnificationLock = XmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nameSpaceManager).Value
                '重ね合せ
                OperationLevel.OverlayLock = XmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nameSpaceManager).Value
                '優先ジョブ実行・解除
                OperationLevel.PriorityJobChangeLock = XmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nameSpaceManager).Value

                '認証データの登録・変更タブを操作禁止にする設定を追加
                OperationLevel.AuthDataRegisterLock = XmlDoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", nameSpaceManager).Value

                'プログラムキー
                ProtectCopyProgramNodeList = XmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
                OperationLevel.ProtectCopyProgramList = Nothing
                OperationLevel.ProtectCopyProgramList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
                For Each ProtectCopyProgramNode In ProtectCopyProgramNodeList
                    ProtectCopyProgram = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
                    'KeyNo
                    ProtectCopyProgram.KeyNo = ProtectCopyProgramNode.SelectSingleNode("KeyNo/text()", nameSpaceManager).Value

                    'Lock
                    ProtectCopyProgram.Lock = ProtectCopyProgramNode.SelectSingleNode("Lock/text()", nameSpaceManager).Value

                    ' A new CProtectCopyProgram is created on each pass, so each list entry is its
                    ' own instance without calling Copy.
                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyProgram)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Reads hard disk and RAM entries from the Storage section. Hard disks go to
        ''' StorageInf.HardDiskList and RAM entries to StorageInf.Storage.RamList, and each list is
        ''' recreated on every call. Returns False when Storage is absent or any lookup fails. Both
        ''' loops pair entries with values by position across the whole document, as
        ''' SetEnableFunctionInfo does, but here the failures are caught.
        ''' </summary>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef StorageInf As DataObjectV41.Device.AdminInfo.CStorageInf) As Boolean
            ''
            ' 機能：メッセージからデバイスのストレージ情報を抽出するメソッド
            ' 引数：in Message : デバイス(ServerApplication)から受信したレスポンスメッセージ
            '     ：in　MessageNamespace : デバイス(ServerApplication)から受信したレスポンスメッセージの名前空間
            '     ：in out　StorageInf : デバイスのストレージ情報
            ' 返値：
            ''

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' XmlDocument へロード
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim XmlDoc As New XmlDocument
            Dim nameSpaceManager As XmlNamespaceManager

            Dim storageNode As XmlNode

            Dim hardDiskNode As XmlNode
            Dim hardDiskNodeList As XmlNodeList
            Dim hardDisk As DataObjectV41.Device.AdminInfo.Storage.CHardDisk

            Dim ramNode As XmlNode
            Dim ramNodeList As XmlNodeList
            Dim ram As DataObjectV41.Device.AdminInfo.Storage.CRam


            XmlDoc.LoadXml(xmlMessage)

            nameSpaceManager = New XmlNamespaceManager(XmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)
            Try

                storageNode = XmlDoc.SelectSingleNode("//Storage")
                If storageNode Is Nothing Then
                    Return False
                End If

                ' loopCount is the zero-based index of the current entry, used to pick that
                ' entry's value from the document-wide lists below.
                Dim loopCount As Integer = 0

                'HardDiskList
                StorageInf.HardDiskList = Nothing
                StorageInf.HardDiskList = New DataObjectV41.Device.AdminInfo.Storage.CHardDiskList

                hardDiskNodeList = XmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")

                For Each hardDiskNode In hardDiskNodeList
                    hardDisk = New DataObjectV41.Device.AdminInfo.Storage.CHardDisk

                    'Name
                    hardDisk.Name = hardDiskNode.SelectNodes("//HardDisk/Name/text()", nameSpaceManager).Item(loopCount).Value
                    'Size
                    hardDisk.Size = hardDiskNode.SelectNodes("//HardDisk/Size/text()", nameSpaceManager).Item(loopCount).Value
                    'Used
                    hardDisk.Used = hardDiskNode.SelectNodes("//HardDisk/Used/text()", nameSpaceManager).Item(loopCount).Value


                    ' Each pass creates a new CHardDisk, so it is added to the list directly.
                    StorageInf.HardDiskList.Add(hardDisk)

                    loopCount += 1
                Next

                ' The counter restarts so that RAM entries are indexed from zero, independently of
                ' how many disks were read.
                loopCount = 0
                'RamList
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New DataObjectV41.Device.AdminInfo.Storage.CRamList

                ramNodeList = XmlDoc.SelectNodes("//Storage/RamList/Ram")

                For Each ramNode In ramNodeList
                    ram = New DataObjectV41.Device.AdminInfo.Storage.CRam

                    'Size
                    ram.Size = ramNode.SelectNodes("//RamList/Ram//Size/text()", nameSpaceManager).Item(loopCount).Value
                    'StorageType
                    ram.StorageType = ramNode.SelectNodes("//RamList/Ram//StorageType/text()", nameSpaceManager).Item(loopCount).Value
                    'Used
                    ram.Used = ramNode.SelectNodes("//RamList/Ram//Used/text()", nameSpaceManager).Item(loopCount).Value

                    StorageInf.Storage.RamList.Add(ram)

                    loopCount += 1
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#End Region


    End Class
End Namespace
