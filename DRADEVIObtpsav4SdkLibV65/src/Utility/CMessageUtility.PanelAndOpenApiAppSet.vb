' Turns device response XML strings into the SDK's panel, system and Open API application data
' objects. Each function loads the message into its own XmlDocument, picks elements by XPath and
' copies their text into the object passed ByRef. It returns True when the whole Try block
' completes and False when an exception inside it is caught, which includes a required element
' being absent. The panel and system functions fill the object the caller passes in, while the
' list functions replace the caller's variable with a new list. The two icon functions read the
' icon bytes from a file and delete that file when they finish. No state is shared between calls
' and no call order is required.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Panel情報の設定(TcgSetPanelSettingResponse)
    ''' 各種値を取得する
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef Panel As DataObjectV65.Device.AdminSetting.Permanent.CPanel) As Boolean

        ' XMLドキュメント
        Dim xmlDoc As New XmlDocument()

        ' XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        ' Create Namespace Manager
        Dim xmlNameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Panel")

        Try

            ' Panel情報の設定情報取得
            xmlNode = xmlDoc.SelectSingleNode("//Panel")
            ' Without a Panel element nothing is written to Panel and the result is False.
            If xmlNode Is Nothing Then
                Return False
            End If

            ' These six values are required. If an element is missing or has no text,
            ' SelectSingleNode returns Nothing and reading Value throws, so the Catch returns
            ' False. Fields assigned before the failing one keep their new values. A Panel
            ' argument of Nothing fails the same way.
            Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", xmlNameSpaceManager).Value
            Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", xmlNameSpaceManager).Value
            Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", xmlNameSpaceManager).Value
            Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", xmlNameSpaceManager).Value
            Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", xmlNameSpaceManager).Value
            Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", xmlNameSpaceManager).Value

            '自動リセット設定
            xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
            ' The Copy, Box, Fax and Scan blocks are each optional. Once a block is present, its
            ' Enable and Time children are required, and a missing one ends the method with False.
            ' The Copy element is written to the CopyInfo property.
            If xmlNode IsNot Nothing Then
                Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xmlNameSpaceManager).Value
                Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xmlNameSpaceManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
            If xmlNode IsNot Nothing Then
                Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xmlNameSpaceManager).Value
                Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xmlNameSpaceManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
            If xmlNode IsNot Nothing Then
                Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xmlNameSpaceManager).Value
                Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xmlNameSpaceManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
            If xmlNode IsNot Nothing Then
                Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xmlNameSpaceManager).Value
                Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xmlNameSpaceManager).Value
            End If

            '各種機能ディスプレイ

            ' Fax system settings
            xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
            ' Within FaxDisplay, and in the InitialMode, NextJobReset, ScanDisplay,
            ' SystemAutoReset and ApplicationKey blocks below, every child is optional. A missing
            ' or empty child leaves that property at the value it had on entry.
            If xmlNode IsNot Nothing Then
                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.AddressType = xmlNode.Value

                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlNode.Value

                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.AutoChangeSendDisplay = xmlNode.Value

                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.Display = xmlNode.Value

                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.Page = xmlNode.Value

                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.SearchKey = xmlNode.Value

                xmlNode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                If xmlNode IsNot Nothing Then Panel.FaxDisplay.WellUse = xmlNode.Value
            End If

            '初期画面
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

            '次原稿設定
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

            ' Scan system settings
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

            'System行き・システム自動リセットを可能とする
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

            'Panelの設定パスワード設定
            xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey")
            ' The four Key/ApplicationId pairs are read independently. If only Key1 and
            ' ApplicationId1 are present, only those two properties change.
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
                xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/Key4/text()")
                If xmlNode IsNot Nothing Then
                    Panel.ApplicationKey.Key4 = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId4/text()")
                If xmlNode IsNot Nothing Then
                    Panel.ApplicationKey.ApplicationId4 = xmlNode.Value
                End If
            End If

            '<SoftKeySetting/SlideMenu> スライドメニューボタン表示設定 "Visible"/"Hidden"
            xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
            ' These paths start at //SoftKeySetting rather than //Panel, so they read the first
            ' SoftKeySetting element anywhere in the message. When a value is present,
            ' Panel.SoftKeySetting must already exist or the assignment throws and the result is
            ' False.
            If xmlNode IsNot Nothing Then
                Panel.SoftKeySetting.SlideMenu = xmlNode.Value
            End If

            '<SoftKeySetting/Tenkey> テンキー非表示ボタン表示設定 "Visible"/"Hidden"
            xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
            If xmlNode IsNot Nothing Then
                Panel.SoftKeySetting.Tenkey = xmlNode.Value
            End If

            '<SoftKeySetting/ZoomDisplay> 背面に表示ボタン "AccountCreditDisplay"/"None"/"PageUp"
            xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
            If xmlNode IsNot Nothing Then
                Panel.SoftKeySetting.ZoomDisplay = xmlNode.Value
            End If

            '<SoftKeySetting/SlideMenuTheme> テーマ設定 "Light"/"Dark"
            xmlNode = xmlDoc.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
            If xmlNode IsNot Nothing Then
                Panel.SoftKeySetting.SlideMenuTheme = xmlNode.Value
            End If

            Dim softkeyNodes As XmlNodeList = xmlDoc.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")
            ' XmlDocument.SelectNodes returns an empty list rather than Nothing, so this block
            ' runs even when there are no Softkey elements. Panel.SoftKeySetting is replaced in
            ' every case, and soft keys held by the previous object are not carried over.
            If softkeyNodes IsNot Nothing Then

                ' From here Panel.SoftKeySetting is a new object that keeps SlideMenu, Tenkey,
                ' ZoomDisplay and SlideMenuTheme read above and receives the soft key list.
                Dim oldSoftKeySetting As Parameter.CSoftKeySetting = Panel.SoftKeySetting
                Panel.SoftKeySetting = Nothing
                Panel.SoftKeySetting = New Parameter.CSoftKeySetting
                ' If the previous setting object was Nothing, the four display values stay at
                ' whatever New gives them.
                If oldSoftKeySetting IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenu = oldSoftKeySetting.SlideMenu
                    Panel.SoftKeySetting.Tenkey = oldSoftKeySetting.Tenkey
                    Panel.SoftKeySetting.ZoomDisplay = oldSoftKeySetting.ZoomDisplay
                    Panel.SoftKeySetting.SlideMenuTheme = oldSoftKeySetting.SlideMenuTheme
                End If

                For Each softkeyNode As XmlElement In softkeyNodes
                    If softkeyNode IsNot Nothing Then

                        Dim softKey As New Parameter.CSoftKey

                        ' Key and Index are required in each Softkey. A missing child makes
                        ' SelectSingleNode return Nothing and InnerText throw, which returns False
                        ' and leaves Panel.SoftKeySetting holding only the keys added so far. An
                        ' empty child yields "" rather than an error, because InnerText is used
                        ' here instead of the text() node.
                        softKey.Key = softkeyNode.SelectSingleNode("Key").InnerText
                        ' The string comparison is exact, so only an entry whose Key is exactly
                        ' OpenapiAppliAndIws picks up its ApplicationId. For example, Key
                        ' OpenapiAppliAndIws with ApplicationId A1 and Index 3 gives a soft key
                        ' holding all three values. Any other key leaves ApplicationId unset even
                        ' if the element exists.
                        If softKey.Key = "OpenapiAppliAndIws" Then
                            ' ソフトキー選択で"OpenapiAppliAndIws"選択時はそのアプリケーションIDを取得
                            Dim xmlNodeApplicationId As XmlNode = softkeyNode.SelectSingleNode("ApplicationId")
                            If xmlNodeApplicationId IsNot Nothing Then
                                softKey.ApplicationId = xmlNodeApplicationId.InnerText
                            End If
                        End If
                        softKey.Index = softkeyNode.SelectSingleNode("Index").InnerText

                        ' The list receives the value returned by Copy, not the softKey variable
                        ' itself.
                        Panel.SoftKeySetting.SoftkeyList.Add(softKey.Copy())
                    End If
                Next
            End If

            ' Reached only when every required element was found. Success does not depend on any
            ' optional block being present.
            Return True
        Catch ex As Exception
            ' Object not defined
            xmlNode = Nothing

        End Try

        ' Reached only through the Catch, because every path through the Try returns.
        Return False

    End Function  'SetPanelSetting

#Region "Openapi Applist and Groplist Setting"
    ''' <summary>
    ''' LoadXml sits outside the Try, so malformed XML raises an XmlException to the caller instead
    ''' of returning False. The same holds for every function in this region.
    ''' </summary>
    Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As COpenapiAppList) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0

        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlnodeList As XmlNodeList
        Try
            xmlnodeList = xmlDoc.SelectNodes("//OpenapiAppList")
            ' With no OpenapiAppList elements, SelectNodes gives an empty list, the loop never
            ' runs, and the caller gets an empty new list with True.
            If xmlnodeList Is Nothing Then
                Return False
            End If
            ' The caller's variable is replaced before the loop starts. If the loop throws, the
            ' caller keeps the partly filled list and the result is False.
            OpenapiAppList = New COpenapiAppList
            For Each xmlnode As XmlNode In xmlnodeList
                Dim OpenapiApp As New COpenapiApp

                ' Because the path starts with //, it is evaluated against the whole document
                ' rather than the current node. Item(i) takes the i-th match in document order, so
                ' the third OpenapiAppList receives the third IconRegistration text. This pairing
                ' holds only when every entry has exactly one non-empty IconRegistration and
                ' AppListName. Past the last match, Item returns Nothing and reading Value throws.
                OpenapiApp.IconRegistration = xmlnode.SelectNodes("//OpenapiAppList/IconRegistration/text()", xmlNameSpaceManager).Item(i).Value
                OpenapiApp.AppListName = xmlnode.SelectNodes("//OpenapiAppList/AppListName/text()", xmlNameSpaceManager).Item(i).Value
                OpenapiAppList.Add(OpenapiApp)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            xmlnodeList = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The XML is parsed, but the icon comes from the file named by fileName. That file must
    ''' already exist, because FileMode.Open does not create one, and a missing file is caught and
    ''' returns False.
    ''' </summary>
    Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As Parameter.COpenapiApp) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0
        Dim reader As IO.FileStream = Nothing
        ' Exactly 15414 bytes are encoded. A shorter file leaves the rest of the buffer as zero
        ' bytes, which are encoded as well. Since 15414 / 3 = 5138, IconData is always 5138 × 4 =
        ' 20552 Base64 characters with no padding.
        Dim start As Integer = 15414
        Dim iconData As Byte()

        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)
        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Try
            'ファイルのオープン  
            reader = New IO.FileStream(fileName, IO.FileMode.Open)

            'データ格納用配列を宣言  
            ReDim iconData((start) - 1)

            'ファイルの先頭から「start」バイトまで取得  
            reader.Read(iconData, 0, start)

            'Base64に変換  
            OpenapiApp.IconData = Convert.ToBase64String(iconData)
            Return True
        Catch ex As Exception
            ' On failure, OpenapiApp.IconData is left unchanged.
            Dim xmlnodeList As XmlNodeList = Nothing
            Return False
        Finally
            'ファイルのクローズ  
            If reader IsNot Nothing Then
                ' Finally runs on success and on failure alike. The stream is closed before the
                ' delete, so the file is always removed after a call, and calling again with the
                ' same name finds no file.
                reader.Close()
            End If
            reader = Nothing
            If (System.IO.File.Exists(fileName)) Then
                System.IO.File.Delete(fileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Works like SetOpenapiAppList, with four fields per OpenapiAppGroup and the same
    ''' replace-then-fill handling of the caller's list.
    ''' </summary>
    Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As COpenapiAppGroupList) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0

        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlnodeList As XmlNodeList
        Try
            xmlnodeList = xmlDoc.SelectNodes("//OpenapiAppGroup")
            If xmlnodeList Is Nothing Then
                Return False
            End If
            OpenapiAppGroupList = New COpenapiAppGroupList
            For Each xmlnode As XmlNode In xmlnodeList
                Dim OpenapiAppGroup As New COpenapiAppGroup

                ' All four paths are absolute, so the i-th group takes the i-th Index,
                ' IconRegistration, Enable and GroupName text in the document. One group missing
                ' any of these shifts or breaks the pairing for every later group.
                OpenapiAppGroup.Index = xmlnode.SelectNodes("//OpenapiAppGroup/Index/text()", xmlNameSpaceManager).Item(i).Value
                OpenapiAppGroup.IconRegistration = xmlnode.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", xmlNameSpaceManager).Item(i).Value
                OpenapiAppGroup.Enable = xmlnode.SelectNodes("//OpenapiAppGroup/Enable/text()", xmlNameSpaceManager).Item(i).Value
                OpenapiAppGroup.GroupName = xmlnode.SelectNodes("//OpenapiAppGroup/GroupName/text()", xmlNameSpaceManager).Item(i).Value

                OpenapiAppGroupList.Add(OpenapiAppGroup)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            xmlnodeList = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same file handling as SetOpenapiIconData_App. Here the Catch does not return, so a failure
    ''' falls through to the final Return False after Finally has closed and deleted the file.
    ''' </summary>
    Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As Parameter.COpenapiAppGroup) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0
        Dim reader As IO.FileStream = Nothing
        Dim start As Integer = 15414
        Dim iconData As Byte()
        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)
        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Try
            'ファイルのオープン  
            reader = New IO.FileStream(fileName, IO.FileMode.Open)

            'データ格納用配列を宣言  
            ReDim iconData((start) - 1)

            'ファイルの先頭から「start」バイトまで取得  
            reader.Read(iconData, 0, start)

            'Base64に変換  
            OpenapiAppGroup.IconData = Convert.ToBase64String(iconData)
            Return True
        Catch ex As Exception
            Dim xmlnodeList As XmlNodeList = Nothing
        Finally
            'ファイルのクローズ  
            If reader IsNot Nothing Then
                reader.Close()
            End If
            reader = Nothing
            If (System.IO.File.Exists(fileName)) Then
                System.IO.File.Delete(fileName)
            End If
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Unlike the list functions above, each field is read relative to its own GroupAffiliationApp
    ''' element. An entry lacking a child therefore does not affect its neighbours, and the function
    ''' returns False only on an exception such as a Nothing list or object.
    ''' </summary>
    Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As CGroupAffiliationAppList) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0

        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim tempxmlnode As XmlNode
        Dim xmlnodeList As XmlNodeList
        Try
            xmlnodeList = xmlDoc.SelectNodes("//GroupAffiliationApp")
            If xmlnodeList Is Nothing Then
                Return False
            End If
            GroupAffiliationAppList = New CGroupAffiliationAppList
            For Each xmlnode As XmlNode In xmlnodeList
                Dim GroupAffiliationApp As New CGroupAffiliationApp
                ' Each child is read from this GroupAffiliationApp; a missing or empty one leaves the
                ' field at the value it got from New.
                tempxmlnode = xmlnode.SelectSingleNode("AppId/text()", xmlNameSpaceManager)
                If tempxmlnode IsNot Nothing Then
                    GroupAffiliationApp.AppId = xmlnode.SelectSingleNode("AppId/text()", xmlNameSpaceManager).Value
                End If
                tempxmlnode = xmlnode.SelectSingleNode("AppName/text()", xmlNameSpaceManager)
                If tempxmlnode IsNot Nothing Then
                    GroupAffiliationApp.AppName = xmlnode.SelectSingleNode("AppName/text()", xmlNameSpaceManager).Value
                End If
                tempxmlnode = xmlnode.SelectSingleNode("AppGroupIndex/text()", xmlNameSpaceManager)
                If tempxmlnode IsNot Nothing Then
                    GroupAffiliationApp.AppGroupIndex = xmlnode.SelectSingleNode("AppGroupIndex/text()", xmlNameSpaceManager).Value
                End If
                GroupAffiliationAppList.Add(GroupAffiliationApp)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            xmlnodeList = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Index and SelectFunction are paired by position across the document, as in
    ''' SetOpenapiAppList. Both are required for every PanelTopMenuList element.
    ''' </summary>
    Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As CPanelTopMenuList) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0

        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlnodeList As XmlNodeList
        Try
            xmlnodeList = xmlDoc.SelectNodes("//PanelTopMenuList")
            If xmlnodeList Is Nothing Then
                Return False
            End If
            PanelTopMenuList = New CPanelTopMenuList
            For Each xmlnode As XmlNode In xmlnodeList
                Dim PanelTopMenu As New CPanelTopMenu

                PanelTopMenu.Index = xmlnode.SelectNodes("//PanelTopMenuList/Index/text()", xmlNameSpaceManager).Item(i).Value
                PanelTopMenu.SelectFunction = xmlnode.SelectNodes("//PanelTopMenuList/SelectFunction/text()", xmlNameSpaceManager).Item(i).Value

                ' Equals is an exact, case-sensitive comparison, so only menus whose
                ' SelectFunction is exactly OpenapiAppGroup read a group id.
                If PanelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                    ' Index is used as a 1-based XPath position among sibling PanelTopMenuList
                    ' elements. For example, Index 2 reads OpenapiAppGroupId from the second
                    ' sibling, not necessarily from the current node. If nothing is found at that
                    ' position, Value on Nothing throws and the result is False.
                    PanelTopMenu.OpenapiAppGroupId = xmlnode.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", PanelTopMenu.Index)).Value
                End If
                PanelTopMenuList.Add(PanelTopMenu)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            xmlnodeList = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same positional pairing as the other list functions, with Index and Name required for each
    ''' OpenapiApplicationEntry.
    ''' </summary>
    Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As Parameter.COpenapiApplicationEntryList) As Boolean
        Dim xmlDoc As New XmlDocument()
        Dim xmlNameSpaceManager As XmlNamespaceManager
        Dim i As Integer = 0

        '// XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        xmlNameSpaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlnodeList As XmlNodeList = xmlDoc.SelectNodes("//OpenapiApplicationEntry")
        Try
            xmlnodeList = xmlDoc.SelectNodes("//OpenapiApplicationEntry")
            If xmlnodeList Is Nothing Then
                Return False
            End If
            OpenapiApplicationEntryList = New Parameter.COpenapiApplicationEntryList
            For Each xmlnode As XmlNode In xmlnodeList
                Dim OpenapiApplicationEntry As New Parameter.COpenapiApplicationEntry

                OpenapiApplicationEntry.Index = xmlnode.SelectNodes("//OpenapiApplicationEntry/Index/text()", xmlNameSpaceManager).Item(i).Value
                OpenapiApplicationEntry.Name = xmlnode.SelectNodes("//OpenapiApplicationEntry/Name/text()", xmlNameSpaceManager).Item(i).Value

                OpenapiApplicationEntryList.Add(OpenapiApplicationEntry)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            xmlnodeList = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fills the caller's CSystemPermanentSetting in place and returns False only when there is no
    ''' System element or an exception is caught.
    ''' </summary>
    Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As DataObjectV65.Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
        ' XMLドキュメント
        Dim xmlDoc As New XmlDocument()

        ' XMLをロード
        xmlDoc.LoadXml(xmlMessage)

        ' Create Namespace Manager
        Dim xmlNameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//System")

        Try

            ' System情報の設定情報取得
            xmlNode = xmlDoc.SelectSingleNode("//System")
            ' Without a System element nothing is changed. KeyMode, Address and Name below are
            ' each optional, and a missing one keeps its previous value.
            If xmlNode Is Nothing Then
                Return False
            End If

            ' キーモード設定タグ取得
            xmlNode = xmlDoc.SelectSingleNode("//System/KeyMode/text()")
            If xmlNode IsNot Nothing Then
                SystemPermanentSetting.KeyMode = xmlNode.Value
            End If

            ' デバイス名/アドレスの設定
            xmlNode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
            If xmlNode IsNot Nothing Then
                ' DeviceNameAddrSetting must already exist when Address or Name is present;
                ' otherwise the assignment throws and the result is False after KeyMode may
                ' already have been set.
                SystemPermanentSetting.DeviceNameAddrSetting.Address = xmlNode.Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
            If xmlNode IsNot Nothing Then
                SystemPermanentSetting.DeviceNameAddrSetting.Name = xmlNode.Value
            End If

            Return True
        Catch ex As Exception
            ' Object not defined
            xmlNode = Nothing
        End Try

        Return False

    End Function  'SetSystemSetting
#End Region

End Class  ' End of Part Class CMessageUtility
End Namespace
