' The device's editing window. When first shown, LoadDevice reads the device through
' CMfpLoadControl, and BuildFunctionTree then does three things: it closes the old children, makes
' a new CParameterInfo, and fills the tree from its FunctionValueArray. Index i of that array, of
' m_Views and of FunctionNodeArray is the same function. Selecting a node creates that function's
' MDI child once and brings it to the front, and each Edit menu item presses the button of the
' same name on that child. A write, an import, an auth restore or a mode change each ends by
' rebuilding the tree, or reloading, from the resulting device. The window also keeps its own
' clipboard of speed dials, users and tracks, together with the management info of the device they
' came from.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports NodeType = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType

Namespace GUI.Main
    ''' <summary>
    ''' The device window that GetDeviceInfoFormImpl returns: an MDI parent with the function tree
    ''' on the left, the Mfp* child of the selected node, the File and Edit menus and the Load, Write and
    ''' Close buttons. It loads the device when it is first shown.
    ''' </summary>
    Public Class FDeviceView
        Inherits System.Windows.Forms.Form

#Region "Controls"
        Friend WithEvents mnuMain As New MenuStrip
        Friend mnuFile As New ToolStripMenuItem
        Friend WithEvents mnuLoadFromDevice As New ToolStripMenuItem
        Friend WithEvents mnuWriteToDevice As New ToolStripMenuItem
        Friend WithEvents mnuFileClose As New ToolStripMenuItem
        Friend mnuFileImport As New ToolStripMenuItem
        Friend WithEvents mnuFileImportFromFile As New ToolStripMenuItem
        Friend WithEvents mnuFileImportFromOldDeviceFile As New ToolStripMenuItem
        Friend WithEvents mnuFileExport As New ToolStripMenuItem
        Friend WithEvents mnuAuthRestore As New ToolStripMenuItem
        Friend WithEvents mnuAuthModeChange As New ToolStripMenuItem
        Friend mnuEdit As New ToolStripMenuItem
        Friend WithEvents mnuEditAdd As New ToolStripMenuItem
        Friend WithEvents mnuEditModify As New ToolStripMenuItem
        Friend WithEvents mnuEditRemove As New ToolStripMenuItem
        Friend WithEvents mnuEditCopy As New ToolStripMenuItem
        Friend WithEvents mnuEditPaste As New ToolStripMenuItem
        Friend WithEvents mnuEditSearch As New ToolStripMenuItem
        Friend WithEvents mnuEditSetDefault As New ToolStripMenuItem
        Friend WithEvents mnuListColumnSetting As New ToolStripMenuItem

        Friend pnlLeft As New Panel With {.Name = "pnlLeft", .Dock = DockStyle.Left, .Width = 220}
        Friend lblSelectFunction_Acs As New Label With {.Name = "lblSelectFunction_Acs", .Dock = DockStyle.Top, .Height = 20}
        Friend WithEvents tvwFunction As New TreeView With {.Name = "tvwFunction", .Dock = DockStyle.Fill, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnLoad_AcsD As New Button With {.Name = "btnLoad_AcsD", .Width = 100, .Top = 8, .Left = 8}
        Friend WithEvents btnWrite_AcsD As New Button With {.Name = "btnWrite_AcsD", .Width = 100, .Top = 8, .Left = 116}
        Friend WithEvents btnCancel_AcsD As New Button With {.Name = "btnCancel_AcsD", .Width = 100, .Top = 8, .Left = 224}
        ''' <summary>
        ''' The bar stays hidden until OnPauseProgress(True).
        ''' </summary>
        Friend pgbProgress As New ProgressBar With {.Name = "pgbProgress", .Width = 200, .Top = 10, .Left = 340, .Visible = False}
#End Region

#Region "Members"
        ''' <summary>
        ''' The plug-in supplies the data and help folders, the crypto key and the message box title
        ''' that the loads, writes and dialogs here use.
        ''' </summary>
        Private m_Plugin As CDenebRENNEVOPh10Plugin
        Private m_ParameterInfo As CParameterInfo
        ''' <summary>
        ''' The array holds one child per entry of FunctionValueArray, at the same index. Each slot
        ''' stays Nothing until its node is first selected, and BuildFunctionTree replaces the whole
        ''' array.
        ''' </summary>
        Private m_Views() As AbstractMfpView
        ''' <summary>
        ''' This is Nothing until the first copy. After that it holds the management info of the
        ''' window's device at the time of the last copy of any kind.
        ''' </summary>
        Private m_ClipBoardDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' The clipboard collections start empty, so the Count functions and pastes work before any
        ''' copy.
        ''' </summary>
        Private m_ClipBoardAbbr As New DataObjectV71.Device.Address.CAbbrCollection
        Private m_ClipBoardUser As New DataObjectV71.Device.UserAuth.CUserInfoCollection
        Private m_ClipBoardTrack As New DataObjectV71.Device.UserAuth.CTrackInfoCollection

        Public Property LogFolderPath() As String
        Public Property TargetDevice() As DataObjectV71.CDevice
        Private m_TargetDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>The device's management info; the plug-in takes each one the window gets, as the program keeps it.</summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
                m_Plugin.TargetDeviceManagementInfo = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The plug-in must be given here, before anything sets TargetDeviceManagementInfo, because
        ''' that setter passes each value on to it.
        ''' </summary>
        Public Sub New(ByVal _DenebRENNEVOPh10Plugin As CDenebRENNEVOPh10Plugin)
            m_Plugin = _DenebRENNEVOPh10Plugin
            Me.Name = "FDeviceView"
            Me.IsMdiContainer = True
            Me.ClientSize = New Drawing.Size(900, 600)
            Me.StartPosition = FormStartPosition.CenterParent

            ' Menu texts are the FDeviceView.MenuItem_n_m resources, in menu order.
            AddMenu(Nothing, mnuFile, "GUI.Main.FDeviceView.MenuItem_0")                              ' File
            AddMenu(mnuFile, mnuLoadFromDevice, "GUI.Main.FDeviceView.MenuItem_0_0")                  ' Load from device
            AddMenu(mnuFile, mnuWriteToDevice, "GUI.Main.FDeviceView.MenuItem_0_1")                   ' Write to device
            ' Separators are added directly, so they get no name or resource text.
            mnuFile.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuFile, mnuFileImport, "GUI.Main.FDeviceView.MenuItem_0_3")                      ' Import
            AddMenu(mnuFileImport, mnuFileImportFromFile, "GUI.Main.FDeviceView.MenuItem_0_3_0")       ' From a file
            AddMenu(mnuFileImport, mnuFileImportFromOldDeviceFile, "GUI.Main.FDeviceView.MenuItem_0_3_3") ' From an old device
            AddMenu(mnuFile, mnuFileExport, "GUI.Main.FDeviceView.MenuItem_0_4")                      ' Export
            AddMenu(mnuFile, mnuAuthRestore, "GUI.Main.FDeviceView.MenuItem_0_6")                     ' Restore auth settings
            AddMenu(mnuFile, mnuAuthModeChange, "GUI.Main.FDeviceView.MenuItem_0_7")                  ' Change auth mode
            mnuFile.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuFile, mnuFileClose, "GUI.Main.FDeviceView.MenuItem_0_10")                      ' Close
            AddMenu(Nothing, mnuEdit, "GUI.Main.FDeviceView.MenuItem_1")                              ' Edit
            AddMenu(mnuEdit, mnuEditAdd, "GUI.Main.FDeviceView.MenuItem_1_0")                         ' Add
            AddMenu(mnuEdit, mnuEditModify, "GUI.Main.FDeviceView.MenuItem_1_1")                      ' Modify
            AddMenu(mnuEdit, mnuEditRemove, "GUI.Main.FDeviceView.MenuItem_1_2")                      ' Delete
            mnuEdit.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuEdit, mnuEditCopy, "GUI.Main.FDeviceView.MenuItem_1_4")                        ' Copy
            AddMenu(mnuEdit, mnuEditPaste, "GUI.Main.FDeviceView.MenuItem_1_5")                       ' Paste
            AddMenu(mnuEdit, mnuEditSearch, "GUI.Main.FDeviceView.MenuItem_1_7")                      ' Search
            AddMenu(mnuEdit, mnuEditSetDefault, "GUI.Main.FDeviceView.MenuItem_1_8")                  ' Set as default
            mnuEdit.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuEdit, mnuListColumnSetting, "GUI.Main.FDeviceView.MenuItem_1_9")               ' List columns
            ' Each edit item presses the button of the selected page that does the same.
            mnuEditAdd.Tag = "btnAdd_AcsD"
            mnuEditModify.Tag = "btnEdit_AcsD"
            mnuEditRemove.Tag = "btnDelete_Acs"
            mnuEditCopy.Tag = "btnCopy_Acs"
            mnuEditPaste.Tag = "btnPaste_Acs"
            mnuEditSearch.Tag = "btnFind_AcsD"
            mnuEditSetDefault.Tag = "btnDefaultSetting_Acs"
            mnuListColumnSetting.Tag = "btnListColumnSetting_AcsD"

            lblSelectFunction_Acs.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlMain.pnlLeft.lblSelectFunction_Acs", "", "") ' Select a function
            btnLoad_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnLoad_AcsD", "", "")     ' Load
            btnWrite_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnWrite_AcsD", "", "")   ' Write
            btnCancel_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnCancel_AcsD", "", "") ' Close
            ' Docking lays out the last-added control first. So the label takes the top of pnlLeft
            ' and the tree fills what is left, and likewise the menu takes the window's top edge
            ' before the left panel and the button bar.
            pnlLeft.Controls.Add(tvwFunction)
            pnlLeft.Controls.Add(lblSelectFunction_Acs)
            pnlButton.Controls.AddRange(New Control() {btnLoad_AcsD, btnWrite_AcsD, btnCancel_AcsD, pgbProgress})
            Me.Controls.Add(pnlLeft)
            Me.Controls.Add(pnlButton)
            Me.Controls.Add(mnuMain)
            ' Setting MainMenuStrip makes mnuMain the menu that MDI children's menu strips merge
            ' into.
            Me.MainMenuStrip = mnuMain
        End Sub

        Private Sub AddMenu(ByVal parent As ToolStripMenuItem, ByVal item As ToolStripMenuItem, ByVal key As String)
            ' The item's name is the last segment of the key:
            ' "GUI.Main.FDeviceView.MenuItem_0_3_0" gives "MenuItem_0_3_0". A key without a dot
            ' would be used whole, since LastIndexOf gives -1.
            item.Name = key.Substring(key.LastIndexOf(".") + 1)
            item.Text = CResource.GetResource(key, "", "")
            ' Nothing as parent puts the item on the menu bar; any other parent makes it a
            ' drop-down entry of that item.
            If parent Is Nothing Then
                mnuMain.Items.Add(item)
            Else
                parent.DropDownItems.Add(item)
            End If
        End Sub

#Region "Device data"
        ''' <summary>
        ''' The device data shown: set by the load.
        ''' </summary>
        Public WriteOnly Property DeviceData() As DataObjectV71.CDevice
            Set(ByVal value As DataObjectV71.CDevice)
                Me.TargetDevice = value
            End Set
        End Property

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            ' A failed first load closes the window; LoadDevice has already shown the load error.
            If Not LoadDevice() Then
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Loads the device (or its local file) and rebuilds the tree and the children from it.
        ''' </summary>
        Public Function LoadDevice() As Boolean
            ' The last argument is False only on the window's first load, because m_ParameterInfo
            ' is set only by BuildFunctionTree.
            Dim control As New CMfpLoadControl(Me.TargetDeviceManagementInfo, m_Plugin.DataFolderPath, Me.LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, Me, m_ParameterInfo IsNot Nothing)
            ' A Nothing result is failure: the error is shown, and the management info and tree
            ' are left as they were.
            If control.LoadDeviceSetting() Is Nothing Then
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg("Message_LoadError", "")
                Return False
            End If
            ' The load control's management info replaces the window's, and through the setter the
            ' plug-in's, before the tree is rebuilt.
            Me.TargetDeviceManagementInfo = control.DeviceManagementInfo
            BuildFunctionTree()
            Return True
        End Function

        Private Sub BuildFunctionTree()
            ' The children of the previous tree are closed first. They hold the old management
            ' info, device and CParameterInfo, and the new m_Views array would no longer reach
            ' them.
            For Each child As Form In Me.MdiChildren
                child.Close()
            Next
            ' A new CParameterInfo is built from the current management info and TargetDevice, so
            ' every rebuild starts from the device as it is now.
            m_ParameterInfo = New CParameterInfo(Me.TargetDeviceManagementInfo, m_Plugin.MessageBoxTitle, m_Plugin.DataFolderPath, m_Plugin.HelpFolderPath, Me.TargetDevice)
            m_ParameterInfo.FDeviceView = Me
            ' m_Views is sized to the function array, and the new CParameterInfo is handed
            ' m_Views.
            ReDim m_Views(UBound(m_ParameterInfo.FunctionValueArray))
            m_ParameterInfo.AbstractMfpView = m_Views
            tvwFunction.Nodes.Clear()
            Dim parent As TreeNode = Nothing
            For i As Integer = 0 To UBound(m_ParameterInfo.FunctionValueArray)
                Dim nodeType As NodeType = m_ParameterInfo.FunctionValueArray(i)
                ' A root is any type whose name ends in RootType or RootTypeVLAN, or BoxInfo.
                ' RootTypeVLAN needs its own test because it does not end in RootType.
                Dim isRoot As Boolean = nodeType.ToString().EndsWith("RootType") OrElse nodeType.ToString().EndsWith("RootTypeVLAN") OrElse nodeType = NodeType.BoxInfo
                ' A non-root function with no child window gets no node, so its FunctionNodeArray
                ' slot stays Nothing.
                If Not isRoot AndAlso Not HasView(nodeType) Then Continue For
                ' The second network's nodes are there when the device uses it.
                If nodeType.ToString().EndsWith("VLAN") AndAlso Not Me.TargetDevice.IsVLANEnable Then Continue For
                ' The Tag holds the node type. AfterSelect, the edit menu and the old-device
                ' import use it to find the function's index.
                Dim node As New TreeNode(m_ParameterInfo.FunctionStringArray(i)) With {.Tag = nodeType, .NodeFont = tvwFunction.Font}
                m_ParameterInfo.FunctionNodeArray(i) = node
                If isRoot Then
                    tvwFunction.Nodes.Add(node)
                    parent = node
                ElseIf parent IsNot Nothing Then
                    ' FamilyRoot can put a node under an earlier root than the last one added.
                    FamilyRoot(nodeType, parent).Nodes.Add(node)
                End If
            Next
            ' Roots without a child that has a window are dropped from the tree; CParameterInfo
            ' still keeps their nodes (UpdateAdminTree reads the admin root's).
            For Each root As TreeNode In tvwFunction.Nodes.Cast(Of TreeNode).ToList()
                ' ToList takes a snapshot so roots can be removed during the loop. A root with a
                ' window of its own stays even without children.
                If root.Nodes.Count = 0 AndAlso Not HasView(CType(root.Tag, NodeType)) Then
                    root.Remove()
                End If
            Next
            tvwFunction.ExpandAll()
            ' UpdateTree is called only after every node has been made and stored in
            ' FunctionNodeArray.
            m_ParameterInfo.UpdateTree(Me.TargetDevice)
            ' Selecting the first root raises AfterSelect, which opens that root's child if it has
            ' one and sets the Write state.
            If tvwFunction.Nodes.Count > 0 Then tvwFunction.SelectedNode = tvwFunction.Nodes(0)
        End Sub

        ''' <summary>
        ''' The root a function's node stands under: its family's (address book, auth, device
        ''' information, boxes: BoxInfo, as 038's BoxRootType) on its network (the VLAN roots end in
        ''' VLAN), where the array lists the node after another family's root (the page names, the box
        ''' list, ...); else the root before it.
        ''' </summary>
        Private Function FamilyRoot(ByVal nodeType As NodeType, ByVal parent As TreeNode) As TreeNode
            Dim name As String = nodeType.ToString()
            ' The families are tried in order. "DeviceInfo" is matched with "Info" removed, so
            ' DeviceSystemType and DeviceCounterType belong to it.
            For Each family As String In {"Address", "Auth", "DeviceInfo", "Box"}
                If name.StartsWith(family.Replace("Info", "")) Then
                    ' For example, AddressSpeedDialTypeVLAN looks for AddressRootTypeVLAN,
                    ' AuthUserType for AuthRootType, DeviceCounterType for DeviceInfoRootType, and
                    ' BoxList for BoxInfo.
                    Dim rootName As String = If(family = "Box", "BoxInfo", family & "RootType" & If(name.EndsWith("VLAN"), "VLAN", ""))
                    Dim index As Integer = Array.FindIndex(m_ParameterInfo.FunctionValueArray, Function(t) t.ToString() = rootName)
                    ' The family root is used only if it is in the array and already has a node;
                    ' the VLAN roots have none when the device has no VLAN. Otherwise the
                    ' remaining families are tried.
                    If index >= 0 AndAlso m_ParameterInfo.FunctionNodeArray(index) IsNot Nothing Then Return m_ParameterInfo.FunctionNodeArray(index)
                End If
            Next
            ' When no family root is found, the node goes under the root seen last.
            Return parent
        End Function

        ''' <summary>
        ''' These are the types CreateView builds a child for. The two lists match one for one, 18
        ''' types each, so a type added to one must be added to the other.
        ''' </summary>
        Private Shared Function HasView(ByVal nodeType As NodeType) As Boolean
            Select Case nodeType
                Case NodeType.DeviceSystemType, NodeType.DeviceCounterType, NodeType.BoxList, NodeType.AddressSpeedDialType, NodeType.AddressProgramType, NodeType.AuthUserType, NodeType.AuthAccountType, _
                     NodeType.AddressTitleType, NodeType.AddressPrefixSuffixType, NodeType.AddressPageName, NodeType.AuthServerGroupInfo, NodeType.AuthICCServerGroupInfoList, NodeType.AuthICCServerGroupServerInfoList, NodeType.AuthSimpleServerGroupInfoList, NodeType.AuthSimpleServerGroupServerInfoList, _
                     NodeType.AddressSpeedDialTypeVLAN, NodeType.AuthUserTypeVLAN, NodeType.AddressProgramTypeVLAN
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Each child gets the window's current management info, device and CParameterInfo. Any
        ''' type without a case, such as a root, gives Nothing.
        ''' </summary>
        Private Function CreateView(ByVal nodeType As NodeType) As AbstractMfpView
            Dim info As CDeviceManagementInfo = Me.TargetDeviceManagementInfo
            Dim device As DataObjectV71.CDevice = Me.TargetDevice
            Select Case nodeType
                Case NodeType.DeviceSystemType
                    Return New MdiChild.DeviceInfo.MfpDeviceInfo(info, device, m_ParameterInfo)
                Case NodeType.DeviceCounterType
                    Return New MdiChild.DeviceInfo.MfpCounterInfo(info, device, m_ParameterInfo)
                Case NodeType.BoxList
                    Return New MdiChild.BoxInfo.MfpBoxList(info, device, m_ParameterInfo)
                Case NodeType.AddressSpeedDialType
                    Return New MdiChild.AddressSetting.MfpAbbrSetting(info, device, m_ParameterInfo)
                Case NodeType.AddressProgramType
                    Return New MdiChild.AddressSetting.MfpProgramKeySetting(info, device, m_ParameterInfo)
                Case NodeType.AddressTitleType
                    Return New MdiChild.AddressSetting.MfpTitleSetting(info, device, m_ParameterInfo)
                Case NodeType.AddressPrefixSuffixType
                    Return New MdiChild.AddressSetting.MfpPrefixSuffixSetting(info, device, m_ParameterInfo)
                Case NodeType.AddressPageName
                    Return New MdiChild.AddressSetting.MfpPageNameSetting(info, device, m_ParameterInfo)
                Case NodeType.AddressSpeedDialTypeVLAN
                    Return New MdiChild.AddressSettingVLAN.MfpAbbrSettingVLAN(info, device, m_ParameterInfo)
                Case NodeType.AuthUserType
                    Return New MdiChild.AuthSetting.MfpUserSetting(info, device, m_ParameterInfo)
                Case NodeType.AddressProgramTypeVLAN
                    Return New MdiChild.AddressSettingVLAN.MfpProgramKeySettingVLAN(info, device, m_ParameterInfo)
                Case NodeType.AuthUserTypeVLAN
                    Return New MdiChild.AuthSettingVLAN.MfpUserSettingVLAN(info, device, m_ParameterInfo)
                Case NodeType.AuthAccountType
                    Return New MdiChild.AuthSetting.MfpTrackSetting(info, device, m_ParameterInfo)
                Case NodeType.AuthServerGroupInfo
                    Return New MdiChild.AuthSetting.MfpServerGroupInfo(info, device, m_ParameterInfo)
                Case NodeType.AuthSimpleServerGroupInfoList
                    Return New MdiChild.AuthSetting.MfpSimpleServerGroupInfo(info, device, m_ParameterInfo)
                Case NodeType.AuthSimpleServerGroupServerInfoList
                    Return New MdiChild.AuthSetting.MfpSimpleServerGroupServerInfo(info, device, m_ParameterInfo)
                Case NodeType.AuthICCServerGroupInfoList
                    Return New MdiChild.AuthSetting.MfpICCServerGroupInfo(info, device, m_ParameterInfo)
                Case NodeType.AuthICCServerGroupServerInfoList
                    Return New MdiChild.AuthSetting.MfpICCServerGroupServerInfo(info, device, m_ParameterInfo)
            End Select
            Return Nothing
        End Function

        Private Sub tvwFunction_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwFunction.AfterSelect
            ' The node's type is looked up in FunctionValueArray to find its slot in m_Views. If a
            ' type appeared twice, IndexOf would send both nodes to the first slot.
            Dim index As Integer = Array.IndexOf(m_ParameterInfo.FunctionValueArray, e.Node.Tag)
            ' A child is made on first selection and kept until the next rebuild. A node with no
            ' window only refreshes the Write state.
            If m_Views(index) Is Nothing Then
                m_Views(index) = CreateView(CType(e.Node.Tag, NodeType))
                If m_Views(index) Is Nothing Then
                    SetMenuEnabled()
                    Return
                End If
                m_Views(index).MdiParent = Me
                ' Borderless and docked to fill, the child looks like part of this window rather
                ' than a separate MDI window.
                m_Views(index).FormBorderStyle = FormBorderStyle.None
                m_Views(index).Dock = DockStyle.Fill
                m_Views(index).Show()
            End If
            ' Switching pages means bringing the child to the front; the other children stay open
            ' behind it.
            m_Views(index).BringToFront()
            SetMenuEnabled()
        End Sub

        ''' <summary>
        ''' Switches Write on while the data differs from the device's (an edited or added entry).
        ''' </summary>
        Public Sub SetMenuEnabled()
            ' A device managed from a local file can always be written. Any other device needs
            ' DeviceData, the edited data, to no longer equal DeviceDataB02, the data as read.
            Dim edited As Boolean = Me.TargetDeviceManagementInfo.IsLocalFileManagement OrElse Not Me.TargetDevice.DeviceData.Equals(Me.TargetDevice.DeviceDataB02)
            mnuWriteToDevice.Enabled = edited
            btnWrite_AcsD.Enabled = edited
        End Sub

        ''' <summary>True when the function tree holds the LDAP server setting node.</summary>
        Public ReadOnly Property ExistsAuthLdapSetingNode() As Boolean
            Get
                Return HasNode(NodeType.AuthLdapServerSetting)
            End Get
        End Property

        ''' <summary>True when the function tree holds the easy-login (PrintEasy) node.</summary>
        Public ReadOnly Property ExsitPrintEasySettingNode() As Boolean
            Get
                Return HasNode(NodeType.PrintEasyAuthentication)
            End Get
        End Property

        Private Function HasNode(ByVal nodeType As NodeType) As Boolean
            Dim index As Integer = Array.IndexOf(m_ParameterInfo.FunctionValueArray, nodeType)
            ' A function counts only if it is in the array and BuildFunctionTree gave it a node.
            Return index >= 0 AndAlso m_ParameterInfo.FunctionNodeArray(index) IsNot Nothing
        End Function

        ''' <summary>The progress of a load or write.</summary>
        Public Sub OnNextProgress(ByVal progress As Double)
            ' The value is limited to 0–100 and rounded by CInt: 42.6 gives 43, -5 gives 0 and 130
            ' gives 100.
            pgbProgress.Value = CInt(Math.Max(0, Math.Min(100, progress)))
        End Sub

        ''' <summary>The progress bar is shown while a write runs.</summary>
        Public Sub OnPauseProgress(ByVal isStart As Boolean)
            pgbProgress.Visible = isStart
        End Sub

        ''' <summary>A write moves on to the next device; one device here.</summary>
        Public Sub OnNextDevice(ByVal status As String)
            ' Only the bar is reset; the status text is not shown here.
            pgbProgress.Value = 0
        End Sub
#End Region

#Region "Load, write"
        Private Sub LoadFromDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad_AcsD.Click, mnuLoadFromDevice.Click
            ' The result is not checked here. A failed reload shows its error but leaves the
            ' window open, unlike the first load in OnShown.
            LoadDevice()
        End Sub

        Private Sub WriteToDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite_AcsD.Click, mnuWriteToDevice.Click
            WriteDevice()
        End Sub

        ''' <summary>
        ''' Writes the window's data to the device (or its local file) and shows what was written.
        ''' </summary>
        Public Function WriteDevice() As Boolean
            Dim result As Boolean
            Dim control As New CMfpWriteControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, False, False, Me)
            ' WriteDeviceSetting returns the device as written and sets result. Only on success is
            ' that device taken and the tree rebuilt, so a failed write keeps the edited data for
            ' another try.
            Dim device As DataObjectV71.CDevice = control.WriteDeviceSetting(result)
            If result Then
                Me.TargetDevice = device
                BuildFunctionTree()
            Else
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg("Message_WriteError", "")
            End If
            Return result
        End Function

        ''' <summary>
        ''' Saves the window's data as a backup file (*.bin) under the program's key, which Device > Save
        ''' as local file keeps as the device's local file.
        ''' </summary>
        Private Sub Export(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExport.Click
            Using dialog As New SaveFileDialog With {.Filter = Utility.CConst.MFP_FILE_FILTER, .DefaultExt = Utility.CConst.MFP_FILE_EXT}
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                ' A cancelled save dialog does nothing, and a failed export shows the write-error
                ' message.
                If Not CLocalFileConctol.ExportToFile(Me.TargetDevice, Me.TargetDeviceManagementInfo, dialog.FileName, m_Plugin.CryptoKey) Then
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_WriteError", "")
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Takes the address book of a backup file (*.bin, asked with its crypto key) of this device
        ''' into the window's data, to be written as a restore.
        ''' </summary>
        Private Sub ImportAddressFromFile(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromFile.Click
            Dim import As New FileIO.CFileImport(Me)
            Dim device As DataObjectV71.CDevice = Me.TargetDevice
            ' On success the tree is rebuilt from the device the import left in the variable. A
            ' user cancel shows nothing, and any other failure shows the unmatched file or
            ' password message. Now.ToString() is passed as the import's time text.
            If import.ExecuteImportAddress(device, Me.TargetDeviceManagementInfo, m_Plugin.HelpFolderPath, Now.ToString(), False) Then
                Me.TargetDevice = device
                BuildFunctionTree()
            ElseIf Not import.UserCancel Then
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg("Message_FailedFileUnmatchPassword", "")
            End If
        End Sub

        ''' <summary>
        ''' Imports the speed dials (into the free numbers, from the first) or, on the tracks page, the
        ''' account tracks of an old device through DeviceImportLib, then shows them as added.
        ''' </summary>
        Private Sub ImportFromOldDevice(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromOldDeviceFile.Click
            Dim access As New Controls.CDeviceAccess(Me, m_ParameterInfo)
            Dim device As DataObjectV71.CDevice = Me.TargetDevice
            Dim result As String
            Dim view As AbstractMfpView = Nothing
            ' The selected page's child is looked up before the import so its list can be redrawn
            ' after it; for a node without a child it is Nothing.
            If tvwFunction.SelectedNode IsNot Nothing Then view = m_Views(Array.IndexOf(m_ParameterInfo.FunctionValueArray, tvwFunction.SelectedNode.Tag))
            ' Only the tracks page imports tracks. Any other selection, including none, imports
            ' speed dials.
            If tvwFunction.SelectedNode IsNot Nothing AndAlso NodeType.AuthAccountType.Equals(tvwFunction.SelectedNode.Tag) Then
                result = access.LoadTrackFromOldDevice(device)
            Else
                Dim intEntry, intEmpty, intError As Integer
                ' The empty-slot count that DataCount works out from the window's speed dials is
                ' the count the speed-dial import is given.
                Utility.CAbbr.DataCount(device.DeviceData.Address.AbbrCollection, intEntry, intEmpty, intError)
                result = access.LoadAbbrFromOldDevice(intEmpty, intEmpty, device, 0)
            End If
            ' An empty string means success. Any other result is passed to ShowErrorMsg as its
            ' message.
            If result <> "" Then
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg(result, "")
            End If
            ' The device information and counter pages have no list to show the import in.
            If view IsNot Nothing AndAlso view.GetType().GetMethod("DispListView") IsNot Nothing Then CObj(view).DispListView()
            ' The tree is updated from the device whatever the import returned.
            m_ParameterInfo.UpdateTree(device)
        End Sub

        ''' <summary>
        ''' Restores the auth settings of a backup file of this device (*.bin with its crypto key, checked
        ''' against the device by CFileImport) to the device through the auth restore wizard, and shows
        ''' what the device holds after it.
        ''' </summary>
        Private Sub RestoreAuthSetting(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthRestore.Click
            Dim import As New FileIO.CFileImport(Me)
            ' The variable starts as Nothing, so ExecuteImportAuthSetting must supply the backup's
            ' device for the steps below.
            Dim device As DataObjectV71.CDevice = Nothing
            If Not import.ExecuteImportAuthSetting(device, Me.TargetDevice, Me.TargetDeviceManagementInfo, m_Plugin.HelpFolderPath, False) Then
                If Not import.UserCancel Then
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_FailedFileUnmatchPassword", "")
                End If
                Return
            End If
            ' The backup's settings are written over the device as this window read it, which the
            ' restore checks the device against (DeviceDataB02).
            device.DeviceDataB02 = Me.TargetDevice.DeviceDataB02.Copy
            ' The key mode comes from the device as read and is compared, case-sensitively, with
            ' the literal "VendorKM".
            Dim isVendorKM As Boolean = Me.TargetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "VendorKM"
            Dim control As New AuthRestore.AuthRestoreControl(Me.TargetDeviceManagementInfo, device, Me, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_Plugin.MessageBoxTitle, m_Plugin.HelpFolderPath, import.bDeviceConflict, import.CanUseAuthDevice, False, isVendorKM, False)
            ' A cancelled or failed restore leaves the window's device, management info and tree
            ' as they were.
            If Not control.Execute() Then Return
            ' The management info is taken before the device, and the tree is rebuilt from the
            ' restored result without reading the device again.
            Me.TargetDeviceManagementInfo = control.ResultManagementInfo
            Me.TargetDevice = control.ResultDevice
            BuildFunctionTree()
        End Sub

        ''' <summary>
        ''' Changes the device's auth mode through the change-auth-mode wizard, which builds the new
        ''' auth settings from the program's auth templates and writes them, then loads what the
        ''' device holds after it.
        ''' </summary>
        Private Sub ChangeAuthMode(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthModeChange.Click
            Dim wizard As New ChangeAuthMode.CWizardControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, GetTemplate(), Me, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_Plugin.MessageBoxTitle, m_Plugin.HelpFolderPath, False)
            ' Unlike the restore, only the management info is taken from the wizard. The device is
            ' then read again by LoadDevice.
            If Not wizard.Execute() Then Return
            Me.TargetDeviceManagementInfo = wizard.ResultManagementInfo
            LoadDevice()
        End Sub

        Private Sub EditMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditAdd.Click, mnuEditModify.Click, mnuEditRemove.Click, mnuEditCopy.Click, mnuEditPaste.Click, mnuEditSearch.Click, mnuEditSetDefault.Click, mnuListColumnSetting.Click
            ' With nothing selected, or on a page that has no child, the menu item does nothing.
            If tvwFunction.SelectedNode Is Nothing Then Return
            Dim view As AbstractMfpView = m_Views(Array.IndexOf(m_ParameterInfo.FunctionValueArray, tvwFunction.SelectedNode.Tag))
            If view Is Nothing Then Return
            ' The item's Tag names the button, and Find searches the child's nested controls. Only
            ' a Button found first is clicked, so a page without that button ignores the item.
            Dim found() As Control = view.Controls.Find(CStr(CType(sender, ToolStripMenuItem).Tag), True)
            If found.Length > 0 AndAlso TypeOf found(0) Is Button Then CType(found(0), Button).PerformClick()
        End Sub

        Private Sub CloseView(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel_AcsD.Click, mnuFileClose.Click
            Me.Close()
        End Sub
#End Region

#Region "Template and clipboard"
        ''' <summary>
        ''' The program's setting templates (Systemdata\Template\Template.xml beside the data folder).
        ''' </summary>
        Public Function GetTemplate() As v2.Plugin.InterfaceDefine.Template.CTemplate
            ' With DataFolderPath X\Data the path is X\Data\..\Template\Template.xml, which the
            ' file system reads as X\Template\Template.xml.
            Return v2.Plugin.InterfaceDefine.Template.CTemplate.CreateInstance(IO.Path.Combine(m_Plugin.DataFolderPath, "..", "Template", "Template.xml"))
        End Function

        Public ReadOnly Property ClipBoardDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ClipBoardDeviceManagementInfo
            End Get
        End Property

        ''' <summary>The model of the device whose entries the clipboard holds.</summary>
        Public Function ClipBoardDeviceType() As String
            ' Before any copy the model is the empty string.
            Return If(m_ClipBoardDeviceManagementInfo Is Nothing, "", m_ClipBoardDeviceManagementInfo.ModelName)
        End Function

        Public Sub ClipBoardCopyAbbr(ByVal abbrs As DataObjectV71.Device.Address.CAbbrCollection)
            m_ClipBoardAbbr = abbrs
            ' Each copy records the current device's management info. Copying any of the three
            ' kinds replaces it for all of them, so ClipBoardDeviceType tells the model of the
            ' last copy only.
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteAbbr() As DataObjectV71.Device.Address.CAbbrCollection
            Get
                Return m_ClipBoardAbbr
            End Get
        End Property

        Public Function ClipBoardCountAbbr() As Integer
            ' This works before any copy because the field starts as an empty collection.
            Return m_ClipBoardAbbr.Count
        End Function

        Public Sub ClipBoardCopyUser(ByVal users As DataObjectV71.Device.UserAuth.CUserInfoCollection)
            m_ClipBoardUser = users
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteUser() As DataObjectV71.Device.UserAuth.CUserInfoCollection
            Get
                Return m_ClipBoardUser
            End Get
        End Property

        Public Function ClipBoardCountUser() As Integer
            Return m_ClipBoardUser.Count
        End Function

        Public Sub ClipBoardCopyTrack(ByVal tracks As DataObjectV71.Device.UserAuth.CTrackInfoCollection)
            m_ClipBoardTrack = tracks
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteTrack() As DataObjectV71.Device.UserAuth.CTrackInfoCollection
            Get
                Return m_ClipBoardTrack
            End Get
        End Property

        Public Function ClipBoardCountTrack() As Integer
            Return m_ClipBoardTrack.Count
        End Function
#End Region

    End Class
End Namespace
