' Parses device reply messages given as XML strings and copies their values into the caller's data
' objects. There is one Shared function per settings area: Windows network and WINS,
' authentication capability, enabled functions, security, administrator, panel, system, date and
' time, operation level and storage. Every function loads the whole message into its own
' XmlDocument, registers the caller's namespace under the prefix "m", looks up the section's root
' element and then assigns element text, field by field, to the object passed ByRef. Fields are
' written one after another, so a failure partway through leaves the earlier fields already
' changed on the target. Each call builds its own document and namespace manager, so the functions
' need no particular calling order.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO


Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network

Namespace Utility
  Partial Public Class CMessageUtility


    '/*-----------------------------------------------------------------------*/
    '/** 
    ' *[説明]	機器のネットワーク情報(Windows情報)にのみ内部情報設定（v4.0.2対応_v323_WINS対応）
    ' * @param[in]	xmlMessage			 XML文字列
    ' * @param[in]	MessageNamespace	 XML名前空間
    ' * @param[out]	DeviceNetworkSetting 機器ネットワーク情報
    ' * @return		True/False
    ' *
    ' */
    '/*-----------------------------------------------------------------------*/
    Public Shared Function SetDeviceNetworkSetting_WindowsNetwork(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef DeviceNetworkSetting As DataObjectV422.Device.AdminSetting.CDeviceNetworkSetting) _
                        As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      ' Cleared before LoadXml so the parser does not resolve external DTDs or entities that the
      ' message refers to; every function below repeats this step.
      xmlDoc.XmlResolver = Nothing
      ' LoadXml runs before the Try, as it does in every function here, so a malformed message
      ' raises XmlException to the caller instead of returning False.
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      ' The "m" prefix binds the caller's namespace. Only XPath expressions written with "m:" use
      ' it; unprefixed names such as //WindowsNetwork match only elements that are in no
      ' namespace.
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode
      ' Looked up before the Try. If the message has no WindowsNetwork element this is Nothing,
      ' reading OuterXml below throws NullReferenceException, and the Catch turns that into False.
      ' With several WindowsNetwork elements, only the first in document order is deserialized.
      xmlNode = xmlDoc.SelectSingleNode("//WindowsNetwork")

      Dim serializer As XmlSerializer
      Dim objWindowsNetwork As Object
      ' Counts the Server elements copied from the message; the padding loop after them starts
      ' from this count.
      Dim I As Integer = 0

      Try

        ' The serializer maps the element's outer XML onto CWindowsNetwork. If the element or its
        ' content does not fit the type, Deserialize throws InvalidOperationException and the
        ' function returns False.
        serializer = New XmlSerializer(GetType(CWindowsNetwork))

        'DeSerialize():逆シリアル化
        objWindowsNetwork = serializer.Deserialize(New StringReader(xmlNode.OuterXml))

        'WindowsNetwork DataObject
        If objWindowsNetwork Is Nothing = False Then
          ' The target's whole WindowsNetwork object is replaced. The WINS values are then taken
          ' again from the raw text nodes, overriding what deserialization produced for any
          ' element that is present.
          DeviceNetworkSetting.WindowsNetwork = CType(objWindowsNetwork, CWindowsNetwork)

          ' --- v4.0.2対応 v323 WINS対応 - start --- 
          ' NWTypeに存在するCWinsをABDに変換
          Dim Wins As Parameter.CWins
          Wins = DeviceNetworkSetting.WindowsNetwork.Wins

          '前処理: AutoObtainSetting
          If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr) Is Nothing = False Then
            ' Each WINS value is copied only when its element has text, so an absent or empty
            ' element keeps whatever the deserializer set. The paths start with //, so they search
            ' the whole document rather than only the subtree below xmlNode.
            Wins.AutoObtainSetting = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/AutoObtainSetting/text()", nsmgr).Value
          End If
          '前処理: Enable
          If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr) Is Nothing = False Then
            Wins.Enable = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/Enable/text()", nsmgr).Value
          End If
          '前処理: NodeType
          If xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr) Is Nothing = False Then
            Wins.NodeType = xmlNode.SelectSingleNode("//WindowsNetwork/Wins/NodeType/text()", nsmgr).Value
          End If
          Dim NodeWinsServerList As XmlNodeList
          ' Queried on the document, not on xmlNode, so Server elements under any
          ' WindowsNetwork/Wins/ServerList in the message are gathered.
          NodeWinsServerList = xmlDoc.SelectNodes("//WindowsNetwork/Wins/ServerList/Server")
          '前処理: WINSサーバーリスト
          Dim WinsServer As Parameter.CWinsServer
          ' The server list is replaced by a new empty list. Any entries the deserializer filled
          ' in are dropped, and the list is rebuilt only from the Server elements selected above.
          Wins.WinsServerList = Nothing
          Wins.WinsServerList = New Parameter.CWinsServerList
          For Each node As XmlNode In NodeWinsServerList
            WinsServer = New Parameter.CWinsServer
            ' Index and IpAddress go through isNullStr whether or not the child exists, so a
            ' Server without them still yields an entry. Priority is assigned only when its text
            ' node exists.
            WinsServer.Index = isNullStr(node.SelectSingleNode("Index/text()", nsmgr))
            WinsServer.IpAddress = isNullStr(node.SelectSingleNode("IpAddress/text()", nsmgr))
            If node.SelectSingleNode("Priority/text()", nsmgr) Is Nothing = False Then
              WinsServer.Priority = isNullStr(node.SelectSingleNode("Priority/text()", nsmgr))
            End If
            ' The list receives the object returned by WinsServer.Copy, not WinsServer itself.
            Wins.WinsServerList.Add(WinsServer.Copy)
            I = I + 1
          Next

          '後処理:不足分のWINSサーバーリストの補充　2つ
          Dim IFix As Integer = I
          ' Pads the list to at least two entries, because the loop runs from the count of copied
          ' servers up to 1. With 0 servers it runs for I = 0 and I = 1 and adds two empty
          ' servers; with 1 server it adds one; with 2 or more the start is above 1 and nothing is
          ' added.
          For I = IFix To 1
            WinsServer = New Parameter.CWinsServer
            Wins.WinsServerList.Add(WinsServer.Copy)
          Next

          ' NWTypeに残ったCWinsをABDに変換
          Wins = Nothing
          ' --- v4.0.2対応 v323 WINS対応 - end --- 
          Return True
        Else
          ' Reached when Deserialize returns Nothing; the target object is left untouched.
          Return False
        End If
      Catch ex As Exception
        ' Any failure inside the Try ends here: a missing WindowsNetwork element, a failed
        ' deserialization or an error while rebuilding the WINS list. If WindowsNetwork was
        ' already replaced on DeviceNetworkSetting, it stays replaced.
        Return False
      Finally
        ' Runs on every path, after the Return value has been chosen.
        serializer = Nothing
        objWindowsNetwork = Nothing
      End Try

    End Function


    ''' <summary>
    ''' 機器状態情報(認証能力)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="AuthCapability">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAuthCapability(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef AuthCapability As DataObjectV422.Device.UserAuth.CAuthCapability) As Boolean


      '戻り値
      Dim returnValue As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode

      Try
        ' Unlike most functions here, the root is looked up with the "m" prefix, so it must be an
        ' AppResGetAuthCapability element in the caller's namespace.
        xmlNode = xmlDoc.SelectSingleNode("//m:AppResGetAuthCapability", nsmgr)

        ' MaxEntry is searched anywhere in the document without a prefix. If it has no text,
        ' .Value throws before returnValue is set to True, and the Catch leaves returnValue at
        ' False.
        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          returnValue = False
        Else
          ' --- 取得した認証能力情報をメモリ領域に設定
          AuthCapability.MaxEntry = xmlDoc.SelectSingleNode("//MaxEntry/text()").Value
          returnValue = True
        End If

      Catch ex As Exception
        xmlNode = Nothing

      End Try

      ' Single exit point. returnValue starts at the Boolean default False and becomes True only
      ' after MaxEntry has been copied.
      Return returnValue

    End Function

    ''' <summary>
    ''' 有効機能情報設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="EnableFunctionInfo">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef EnableFunctionInfo As DataObjectV422.Device.AdminInfo.CEnableFunctionInfo) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode
      ' The root must be an AppResGetEnableFunctionInfo element in the caller's namespace.
      xmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", nsmgr)

      ' This function has no Try. A missing DeviceSerialNumber, or a FunctionStatus without
      ' FunctionCode or Status text, throws NullReferenceException to the caller, possibly after
      ' the serial number or some list entries have been written.
      If xmlNode Is Nothing Then
        Return False
      Else
        '機器シリアル番号
        EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

        ' 機能状態リスト
        EnableFunctionInfo.FunctionStatusList = New DataObjectV422.Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList
        Dim I As Integer = 0
        Dim functionStatus As DataObjectV422.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
        For Each node As XmlNode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")
          functionStatus = New DataObjectV422.Device.AdminInfo.EnableFunctionInfo.CFunctionStatus()
          ' The path starts with //, so it ignores node and returns every FunctionCode text in the
          ' document; Item(I) picks the one at the same position as the current FunctionStatus.
          ' Example: with two entries, the second pass (I = 1) takes the second FunctionCode and
          ' the second Status in document order. An index past the end gives Nothing, and .Value
          ' then throws.
          functionStatus.FunctionCode = node.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(I).Value
          functionStatus.Status = node.SelectNodes("//FunctionStatus/Status/text()").Item(I).Value
          ' The FunctionStatusList was created anew above, so earlier entries on the target are
          ' discarded and the list holds one copy per FunctionStatus element.
          EnableFunctionInfo.FunctionStatusList.Add(functionStatus.Copy)
          I = I + 1
        Next

        '終了
        Return True
      End If
    End Function

    ''' <summary>
    ''' セキュリティ設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="Security">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef Security As DataObjectV422.Device.AdminSetting.Permanent.CSecurity) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode

      Try
        ' Unprefixed path: Security must be in no namespace, and the first match anywhere in the
        ' document counts as present.
        xmlNode = xmlDoc.SelectSingleNode("//Security")

        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If

        ' --- 取得したセキュリティ情報をメモリ領域に設定 - start -- 

        ' セキュリティレベル
        Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value
        ' HDD上書きイレーズ
        Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
        ' 管理者設定圏
        Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
        ' パスワードポリシー
        Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
        ' HDD暗号化
        Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value
        'コピーガードイネーブル
        Security.CopyGuardEnable = xmlDoc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
        'パスワードコピーイネーブル
        Security.PasswordCopyEnable = xmlDoc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value

        ' --- v4.0.2対応 v394 _スタートアップセットアップツール2(ネットワーク設定番号／ドメイン名)対応 - start ---
        ' SSL証明書セット
        xmlNode = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
        ' The seven fields above are required. Any of them without text throws, the Catch runs and
        ' the result is False, with the fields before it already written. From here on each value
        ' is optional and is copied only when its text node exists.
        If xmlNode Is Nothing = False Then
          Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
        End If
        ' --- v4.0.2対応 v394 _スタートアップセットアップツール2(ネットワーク設定番号／ドメイン名)対応 - end ---

        ' ログインインスペクト
        xmlNode = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
        If xmlNode Is Nothing = False Then
          ' Writes into the InspectLog and HoldBoxJob objects that the target already holds; this
          ' function never creates them.
          Security.InspectLog.Enable = xmlNode.Value
        End If
        xmlNode = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
        If xmlNode Is Nothing = False Then
          Security.InspectLog.OverWrite = xmlNode.Value
        End If
        ' 保留ボックスジョブ
        xmlNode = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
        If xmlNode Is Nothing = False Then
          Security.HoldBoxJob.Enable = xmlNode.Value
        End If
        xmlNode = xmlDoc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
        If xmlNode Is Nothing = False Then
          Security.HoldBoxJob.PrintAndDelete = xmlNode.Value
        End If

        ' True means Security existed and all seven required values were present.
        Return True

      Catch ex As Exception
        ' After the Catch, execution reaches End Function without a Return, so the function yields
        ' the Boolean default False.
        xmlNode = Nothing

      End Try

    End Function

    ''' <summary>
    '''   機器状態情報(管理者情報)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="Admin">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef Admin As DataObjectV422.Device.AdminSetting.Permanent.CAdmin) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode

      Try
        ' Only the presence of Admin is required; the three fields below are all optional.
        xmlNode = xmlDoc.SelectSingleNode("//Admin")

        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If


        ' --- 取得した管理者情報をメモリ領域に設定 - start -- 

        xmlNode = xmlDoc.SelectSingleNode("//Admin/Address")

        ' 機器設置場所
        If xmlNode Is Nothing = False Then
          ' Copied only when the Address element exists. The text node goes through isNullStr, so
          ' an empty Address element, which has no text node, still reaches the assignment.
          Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", nsmgr))
        End If

        ' This presence check matches InternalTelephone anywhere in the document, while the value
        ' is read only from under Admin. If the element exists only elsewhere, the text lookup
        ' finds nothing and isNullStr receives Nothing.
        xmlNode = xmlDoc.SelectSingleNode("//InternalTelephone")

        '内線番号
        If xmlNode Is Nothing = False Then
          Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", nsmgr))
        End If

        xmlNode = xmlDoc.SelectSingleNode("//Admin/Name")

        ' 連絡先氏名
        If xmlNode Is Nothing = False Then
          Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", nsmgr))
        End If

        ' True as soon as Admin exists, even if none of its three fields were present.
        Return True

      Catch ex As Exception
        ' Falls through to End Function, so the result is the Boolean default False.
        xmlNode = Nothing

      End Try

    End Function

    ''' <summary>
    ''' 　機器状態情報(パネル設定)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="Panel">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef Panel As DataObjectV422.Device.AdminSetting.Permanent.CPanel) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Panel")

      Try
        'Node
        xmlNode = xmlDoc.SelectSingleNode("//Panel")

        ' The same //Panel lookup runs both before and inside the Try; this second result decides
        ' the early False.
        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If

        ' --- 取得したパネル設定情報をメモリ領域に設定 - start -- 

        ' ADFリセット
        Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", nsmgr).Value
        ' ユーザーによる消去の自動化
        Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", nsmgr).Value
        ' コピー表示モード(ACC)
        Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", nsmgr).Value
        ' ジョブ表示
        Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", nsmgr).Value
        ' 表示言語
        Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", nsmgr).Value
        ' パネル設定単位
        Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", nsmgr).Value

        ' 自動リセット設定_コピー
        xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
        ' The six plain fields above are required and end the call with False when any has no
        ' text. Each AutoReset group is optional, but once its element exists, both Enable and
        ' Time must have text. Example: a Copy group with Enable but no Time sets CopyInfo.Enable,
        ' then throws on Time, and the function returns False.
        If xmlNode Is Nothing = False Then
          Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", nsmgr).Value
          Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", nsmgr).Value
        End If

        ' 自動リセット設定_ボックス
        xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
        If xmlNode Is Nothing = False Then
          Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", nsmgr).Value
          Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", nsmgr).Value
        End If

        ' 自動リセット設定_FAX
        xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
        If xmlNode Is Nothing = False Then
          Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", nsmgr).Value
          Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", nsmgr).Value
        End If

        ' 自動リセット設定_スキャン
        xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
        If xmlNode Is Nothing = False Then
          Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", nsmgr).Value
          Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", nsmgr).Value
        End If

        ' FAXモード設定
        xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
        ' FaxDisplay and the groups after it are handled field by field: each child is optional,
        ' and only text that is present is copied.
        If xmlNode Is Nothing = False Then

          ' xmlNode is reused for every lookup. The group check has already been made, so
          ' overwriting it here does not change which group is processed.
          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定の宛先種別表示
            Panel.FaxDisplay.AddressType = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定のFAX通信成功時に受信画面の自動切り替え
            Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定のDB送信完了後に送信画面の自動切り替え
            Panel.FaxDisplay.AutoChangeSendDisplay = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定の表示モード（ACC)
            Panel.FaxDisplay.Display = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定の表示ページ（ACC)
            Panel.FaxDisplay.Page = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定の電話帳検索キー
            Panel.FaxDisplay.SearchKey = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
          If xmlNode Is Nothing = False Then
            'FAXモード設定の"Enter"キー設定
            Panel.FaxDisplay.WellUse = xmlNode.Value
          End If

        End If

        ' 機能初期モード設定
        xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode")
        If xmlNode Is Nothing = False Then

          ' The InitialMode Copy value is stored in a property named CopyInfo, the same name used
          ' for the AutoReset copy group.
          xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
          If xmlNode Is Nothing = False Then
            ' 機能初期モード設定のコピー
            Panel.InitialMode.CopyInfo = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
          If xmlNode Is Nothing = False Then
            '機能初期モード設定のFAX設定
            Panel.InitialMode.Fax = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
          If xmlNode Is Nothing = False Then
            '機能初期モード設定のスキャン
            Panel.InitialMode.Scan = xmlNode.Value
          End If

        End If

        '次のジョブへのリセット
        xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset")
        If xmlNode Is Nothing = False Then

          xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
          If xmlNode Is Nothing = False Then
            '次のジョブへのリセット_原稿向き
            Panel.NextJobReset.Direction = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
          If xmlNode Is Nothing = False Then
            '次のジョブへのリセット_送り
            Panel.NextJobReset.Send = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
          If xmlNode Is Nothing = False Then
            '次のジョブへのリセット_ステイプル
            Panel.NextJobReset.Staple = xmlNode.Value
          End If

        End If

        'スキャン表示設定
        xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay")
        If xmlNode Is Nothing = False Then

          xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
          If xmlNode Is Nothing = False Then
            'スキャン表示設定_宛先種別表示
            Panel.ScanDisplay.AddressTypeDisplay = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
          If xmlNode Is Nothing = False Then
            'スキャン表示設定_表示モード（ACC）
            Panel.ScanDisplay.Display = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
          If xmlNode Is Nothing = False Then
            'スキャン表示設定_表示ページ（ACC）
            Panel.ScanDisplay.Page = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
          If xmlNode Is Nothing = False Then
            '電話帳検索キー
            Panel.ScanDisplay.SearchKey = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
          If xmlNode Is Nothing = False Then
            '"Enter"キーの設定
            Panel.ScanDisplay.WellUse = xmlNode.Value
          End If

        End If

        '自動リセット設定
        xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
        ' Each SystemAutoReset field is copied as its raw text; this function does no range or
        ' code check on Time.
        If xmlNode Is Nothing = False Then

          xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
          If xmlNode Is Nothing = False Then
            '初期機能
            Panel.SystemAutoReset.DefaultInfo = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
          If xmlNode Is Nothing = False Then
            '機能動作無しの自動リセット[有効]のチェックボックス 
            Panel.SystemAutoReset.Enable = xmlNode.Value
          End If

          xmlNode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
          If xmlNode Is Nothing = False Then
            '機能動作無しの自動リセット時間（コード）
            Panel.SystemAutoReset.Time = xmlNode.Value
          End If

        End If

        ' True means Panel and its six required fields were present; any optional group may be
        ' missing.
        Return True

      Catch ex As Exception
        ' Falls through to End Function, so the result is the Boolean default False.
        xmlNode = Nothing

      End Try

    End Function


    ''' <summary>
    ''' 機器状態情報(システム設定).キーモードとデバイス名＆アドレス設定(InfoType = Permanent)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="SystemPermanentSetting">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetSystemSetting(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef SystemPermanentSetting As DataObjectV422.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//System")

      Try
        'Node
        xmlNode = xmlDoc.SelectSingleNode("//System")

        ' Only the System element itself is required. KeyMode and the DeviceNameAddrSetting
        ' Address and Name are copied when their text exists; an absent one leaves the target's
        ' current value.
        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If

        ' --- 取得したシステム設定情報をメモリ領域に設定 - start -- 

        ' キーモード
        xmlNode = xmlDoc.SelectSingleNode("//System/KeyMode/text()")
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.KeyMode = xmlNode.Value
        End If

        ' デバイスアドレス
        xmlNode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
        If xmlNode Is Nothing = False Then
          ' Writes into the DeviceNameAddrSetting object the target already holds; no new one is
          ' created here.
          SystemPermanentSetting.DeviceNameAddrSetting.Address = xmlNode.Value
        End If

        ' デバイス名
        xmlNode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.DeviceNameAddrSetting.Name = xmlNode.Value
        End If

        ' True once System exists, whether or not any of the three values were found.
        Return True

      Catch ex As Exception
        ' Falls through to End Function, so the result is the Boolean default False.
        xmlNode = Nothing

      End Try

    End Function


    ''' <summary>
    ''' 機器状態情報(システム設定).日時設定情報(InfoType = Permanent)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="SystemPermanentSetting">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef SystemPermanentSetting As DataObjectV422.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//DateTime")

      Try
        'Node
        xmlNode = xmlDoc.SelectSingleNode("//DateTime")

        ' Only DateTime is required. Every field below is optional and keeps the target's value
        ' when its text is missing.
        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If

        ' --- 取得した日時情報(PERMANENT)をメモリ領域に設定 - start -- 

        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
        '年
        If xmlNode Is Nothing = False Then
          ' Year, Month, Day, Hour and Minute are copied separately, and nothing here checks that
          ' together they form a valid date or time.
          SystemPermanentSetting.ComDateTime.Year = xmlNode.Value
        End If

        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
        '月
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.Month = xmlNode.Value
        End If

        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
        '日
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.Day = xmlNode.Value
        End If

        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
        '時間
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.Hour = xmlNode.Value
        End If

        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
        '分
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.Minute = xmlNode.Value
        End If

        'TimeZone2
        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
        ' Each of the four TimeZone2 parts is copied on its own, so a message may update only some
        ' of them.
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.TimeZone2.Enable = xmlNode.Value
        End If
        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = xmlNode.Value
        End If
        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.TimeZone2.Hour = xmlNode.Value
        End If
        xmlNode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.ComDateTime.TimeZone2.Minute = xmlNode.Value
        End If

        ' SummerTime is read from directly under DateTime, not from under Time.
        xmlNode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
        'サマータイムを設定するにチェック
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.SummerTime.Enable = xmlNode.Value
        End If

        xmlNode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
        'ありまたはなしのラジオ設定
        If xmlNode Is Nothing = False Then
          SystemPermanentSetting.SummerTime.Value = xmlNode.Value
        End If

        ' True once DateTime exists, even if no fields were found.
        Return True

      Catch ex As Exception
        ' Falls through to End Function, so the result is the Boolean default False.
        xmlNode = Nothing

      End Try

    End Function

    ''' <summary>
    ''' 機器状態情報(オペレーションレベル)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="OperationLevel">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef OperationLevel As DataObjectV422.Device.AdminSetting.Permanent.COperationLevel) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//OperationLevel")

      Try
        'Node
        xmlNode = xmlDoc.SelectSingleNode("//OperationLevel")

        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If

        ' アドレス帳保護種類
        OperationLevel.AddressLock = xmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", nsmgr).Value
        ' ジョブ削除保護
        OperationLevel.DeleteJobLock = xmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", nsmgr).Value
        ' 本体アドレス保護(ダイレクト入力)
        OperationLevel.DirectEditAddressLock2 = xmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", nsmgr).Value
        ' 本体アドレス保護(送信元)
        OperationLevel.FromAddressLock2 = xmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", nsmgr).Value
        ' ジョブ変倍率保護
        OperationLevel.MagnificationLock = xmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", nsmgr).Value
        ' ジョブ属性再設定保護
        OperationLevel.OverlayLock = xmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", nsmgr).Value
        ' 優先ジョブ変更の保護
        OperationLevel.PriorityJobChangeLock = xmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", nsmgr).Value
        ' 認証データ登録の保護
        OperationLevel.AuthDataRegisterLock = xmlDoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", nsmgr).Value

        ' 保護されたコピー機能リスト
        Dim nodeList1 As XmlNodeList = xmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")
        ' The eight values above are required. A missing one throws and the function returns
        ' False, with the values before it already written.
        Dim protectCopyProgram As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram

        ' The program list is replaced by a new empty collection before filling, so a message
        ' without ProtectCopyProgram elements leaves it empty rather than unchanged.
        OperationLevel.ProtectCopyProgramList = Nothing
        OperationLevel.ProtectCopyProgramList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection()
        For Each node As XmlNode In nodeList1
          protectCopyProgram = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
          ' Relative paths: KeyNo and Lock are read from the current ProtectCopyProgram only. Both
          ' must have text, or the call returns False with the list partly filled.
          protectCopyProgram.KeyNo = node.SelectSingleNode("KeyNo/text()", nsmgr).Value
          protectCopyProgram.Lock = node.SelectSingleNode("Lock/text()", nsmgr).Value
          ' The object itself is added, not a copy, unlike the WINS and function-status lists.
          OperationLevel.ProtectCopyProgramList.Add(protectCopyProgram)
        Next

        ' True means OperationLevel, its eight required values and every listed program's KeyNo
        ' and Lock were present.
        Return True

      Catch ex As Exception
        ' Falls through to End Function, so the result is the Boolean default False.
        xmlNode = Nothing

      End Try

    End Function

    ''' <summary>
    ''' 機器状態情報(ストレージ情報)設定
    ''' </summary>
    ''' <param name="xmlMessage">メッセージXML</param>
    ''' <param name="MessageNamespace">XML名前空間</param>
    ''' <param name="StorageInf">設定先オブジェクト</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Shared Function SetStorageInf(ByVal xmlMessage As String, _
                            ByVal MessageNamespace As String, _
                            ByRef StorageInf As DataObjectV422.Device.AdminInfo.CStorageInf) As Boolean

      Dim xmlDoc As New System.Xml.XmlDocument
      xmlDoc.XmlResolver = Nothing
      xmlDoc.LoadXml(xmlMessage)
      Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)

      nsmgr.AddNamespace("m", MessageNamespace)

      'Node
      Dim xmlNode As System.Xml.XmlNode

      Try
        'Node
        xmlNode = xmlDoc.SelectSingleNode("//Storage")

        If xmlNode Is Nothing Then
          ' ノードが見つからない場合
          Return False
        End If

        ' --- 取得したストレージ(HDD)情報をメモリ領域に設定 - start -- 

        'HDD情報リスト
        Dim harddisk As DataObjectV422.Device.AdminInfo.Storage.CHardDisk
        Dim I As Integer = 0

        ' HardDiskList sits directly on StorageInf, while RamList below sits on
        ' StorageInf.Storage. Each list is replaced by a new empty one before filling.
        StorageInf.HardDiskList = Nothing
        StorageInf.HardDiskList = New DataObjectV422.Device.AdminInfo.Storage.CHardDiskList
        Dim nodeStorageList As XmlNodeList = xmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")
        For Each node As XmlNode In nodeStorageList
          ' The paths inside this loop start with //, so they ignore node and select from the
          ' whole document; Item(I) pairs the I-th HardDisk with the I-th Name, Size and Used text
          ' in document order. Example: for two disks, I = 1 takes the second of each. A disk
          ' missing any of the three shifts the pairing or runs past the end, where Item gives
          ' Nothing and .Value throws, ending in False.
          harddisk = New DataObjectV422.Device.AdminInfo.Storage.CHardDisk

          'ハードディスク名称
          harddisk.Name = node.SelectNodes("//HardDisk/Name/text()", nsmgr).Item(I).Value
          'ハードディスクサイズ
          harddisk.Size = node.SelectNodes("//HardDisk/Size/text()", nsmgr).Item(I).Value
          'ハードディスク使用量
          harddisk.Used = node.SelectNodes("//HardDisk/Used/text()", nsmgr).Item(I).Value

          StorageInf.HardDiskList.Add(harddisk)
          I = I + 1
        Next

        ' --- 取得したストレージ(Ram)情報をメモリ領域に設定 - start -- 

        'Ram情報リスト
        Dim ram As DataObjectV422.Device.AdminInfo.Storage.CRam
        ' The index restarts at 0 because the RAM lookups are again document-wide lists indexed
        ' from their start.
        I = 0

        StorageInf.Storage.RamList = Nothing
        StorageInf.Storage.RamList = New DataObjectV422.Device.AdminInfo.Storage.CRamList

        nodeStorageList = xmlDoc.SelectNodes("//Storage/RamList/Ram")

        For Each node As XmlNode In nodeStorageList
          ' Ram//Size, Ram//StorageType and Ram//Used use a descendant step, so matching text
          ' nested at any depth under a Ram counts toward the lists indexed by I.
          ram = New DataObjectV422.Device.AdminInfo.Storage.CRam

          'ramサイズ
          ram.Size = node.SelectNodes("//RamList/Ram//Size/text()", nsmgr).Item(I).Value
          'ram種別
          ram.StorageType = node.SelectNodes("//RamList/Ram//StorageType/text()", nsmgr).Item(I).Value
          'ram使用量
          ram.Used = node.SelectNodes("//RamList/Ram//Used/text()", nsmgr).Item(I).Value

          StorageInf.Storage.RamList.Add(ram)
          I = I + 1
        Next

        ' True means Storage existed and every disk and RAM entry found its values; with no
        ' HardDisk or Ram elements, both lists end up empty.
        Return True

      Catch ex As Exception
        ' Falls through to End Function, so the result is the Boolean default False, and lists
        ' already rebuilt keep their partial contents.
        xmlNode = Nothing

      End Try

    End Function

  End Class

End Namespace
