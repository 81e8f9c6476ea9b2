' Hosts one device's settings in an MDI window. A function tree on the left picks which child
' settings form fills the rest of the window, and the File and Edit menus and three buttons load,
' write, import, export, restore, and change the auth mode. The device is loaded when the window
' is first shown. Each successful load, write, import or restore ends in BuildFunctionTree, which
' closes the open children and builds a fresh CParameterInfo and tree from TargetDevice and
' TargetDeviceManagementInfo. Children are made only when their node is first selected, and they
' are kept in m_Views, an array indexed like FunctionValueArray and shared with CParameterInfo.
' Copied users and tracks stay on the window across rebuilds, together with the management info of
' the device they came from.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl

Namespace GUI.Main
    ''' <summary>
    ''' The device window that GetDeviceInfoFormImpl returns: an MDI parent with the function tree
    ''' on the left, the Mfp* child of the selected node, the menus that CMenu switches on and off,
    ''' and the Load, Write and Close buttons. It loads the device when it is first shown.
    ''' </summary>
    Public Class FDeviceView
        Inherits System.Windows.Forms.Form

#Region "Controls"
        Friend WithEvents mnuMain As New MenuStrip
        Friend mnuFile As New ToolStripMenuItem
        Friend WithEvents mnuLoadFromDevice As New ToolStripMenuItem
        Friend WithEvents mnuWriteToDevice As New ToolStripMenuItem
        Friend mnuFileImport As New ToolStripMenuItem
        Friend WithEvents mnuFileImportAddress As New ToolStripMenuItem
        Friend mnuFileExport As New ToolStripMenuItem
        Friend WithEvents mnuFileExportAddress As New ToolStripMenuItem
        Friend WithEvents mnuFileExportUser As New ToolStripMenuItem
        Friend WithEvents mnuFileExportTrack As New ToolStripMenuItem
        Friend WithEvents mnuFileExportAll As New ToolStripMenuItem
        Friend WithEvents mnuAuthRestore As New ToolStripMenuItem
        Friend WithEvents mnuAuthModeChange As New ToolStripMenuItem
        Friend WithEvents mnuFileClose As New ToolStripMenuItem
        Friend mnuEdit As New ToolStripMenuItem
        Friend WithEvents mnuEditAdd As New ToolStripMenuItem
        Friend WithEvents mnuEditModify As New ToolStripMenuItem
        Friend WithEvents mnuEditRemove As New ToolStripMenuItem
        Friend WithEvents mnuEditCopy As New ToolStripMenuItem
        Friend WithEvents mnuEditPaste As New ToolStripMenuItem
        Friend WithEvents mnuEditSearch As New ToolStripMenuItem
        Friend WithEvents mnuEditSetDefault As New ToolStripMenuItem
        Friend WithEvents mnuListColumnSetting As New ToolStripMenuItem

        ''' <summary>
        ''' The panels and buttons get fixed sizes here; the progress bar starts hidden, and
        ''' OnNextProgress only sets its value.
        ''' </summary>
        Friend pnlLeft As New Panel With {.Name = "pnlLeft", .Dock = DockStyle.Left, .Width = 220}
        Friend lblSelectFunction_Acs As New Label With {.Name = "lblSelectFunction_Acs", .Dock = DockStyle.Top, .Height = 20}
        Friend WithEvents tvwFunction As New TreeView With {.Name = "tvwFunction", .Dock = DockStyle.Fill, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnLoad_AcsD As New Button With {.Name = "btnLoad_AcsD", .Width = 100, .Top = 8, .Left = 8}
        Friend WithEvents btnWrite_AcsD As New Button With {.Name = "btnWrite_AcsD", .Width = 100, .Top = 8, .Left = 116}
        Friend WithEvents btnCancel_AcsD As New Button With {.Name = "btnCancel_AcsD", .Width = 100, .Top = 8, .Left = 224}
        Friend pgbProgress As New ProgressBar With {.Name = "pgbProgress", .Width = 200, .Top = 10, .Left = 340, .Visible = False}
#End Region

#Region "Members"
        ''' <summary>
        ''' Set first in the constructor; the TargetDeviceManagementInfo setter writes through to
        ''' it, so that property cannot be set before this is assigned.
        ''' </summary>
        Private m_Plugin As CIcarusPh10Plugin
        ''' <summary>
        ''' Nothing until the first BuildFunctionTree. LoadDevice passes whether it is set, and
        ''' ActiveView returns Nothing while it is not.
        ''' </summary>
        Private m_ParameterInfo As CParameterInfo
        ''' <summary>
        ''' One slot per entry of FunctionValueArray, at the same index. A slot stays Nothing until
        ''' its node is first selected, and each rebuild replaces the whole array.
        ''' </summary>
        Private m_Views() As AbstractMfpView
        ''' <summary>
        ''' The type of the selected node, passed to CMenu; it is PanelTypeNone until the first
        ''' selection.
        ''' </summary>
        Private m_CurrentFunction As CIcarusPh10PluginTypes.FunctionTreeNodeType = CIcarusPh10PluginTypes.FunctionTreeNodeType.PanelTypeNone
        ''' <summary>
        ''' The management info of this window's device at the last user or track copy; both kinds
        ''' of copy overwrite this one field.
        ''' </summary>
        Private m_ClipBoardDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' These start empty, so the count functions return 0 before any copy; BuildFunctionTree
        ''' does not touch them, so copies survive reloads and writes.
        ''' </summary>
        Private m_ClipBoardUser As New DataObjectV65.Device.UserAuth.CUserInfoCollection
        Private m_ClipBoardTrack As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

        Public Property LogFolderPath() As String
        Public Property TargetDevice() As DataObjectV65.CDevice
        Private m_TargetDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' The device's management info. The plug-in takes each one the window gets (the load's saved
        ''' password, a super restore that the auth restore left pending), as the program keeps it.
        ''' </summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
                ' The field is set before the plug-in, so both hold the same value by the time
                ' this setter returns.
                m_Plugin.TargetDeviceManagementInfo = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Builds only the menus and the layout; the device is read later, in OnShown.
        ''' </summary>
        Public Sub New(ByVal _IcarusPh10Plugin As CIcarusPh10Plugin)
            m_Plugin = _IcarusPh10Plugin
            Me.Name = "FDeviceView"
            Me.IsMdiContainer = True
            Me.ClientSize = New Drawing.Size(900, 600)
            Me.StartPosition = FormStartPosition.CenterParent

            ' Menu texts are the FDeviceView.MenuItem_n_m resources, in menu order.
            AddMenu(Nothing, mnuFile, "GUI.Main.FDeviceView.MenuItem_0")                              ' File
            AddMenu(mnuFile, mnuLoadFromDevice, "GUI.Main.FDeviceView.MenuItem_0_0")                  ' Load from device
            AddMenu(mnuFile, mnuWriteToDevice, "GUI.Main.FDeviceView.MenuItem_0_1")                   ' Write to device
            mnuFile.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuFile, mnuFileImport, "GUI.Main.FDeviceView.MenuItem_0_3")                      ' Import
            AddMenu(mnuFileImport, mnuFileImportAddress, "GUI.Main.FDeviceView.MenuItem_0_3_0")       ' Address book from a backup file
            AddMenu(mnuFile, mnuFileExport, "GUI.Main.FDeviceView.MenuItem_0_4")                      ' Export
            AddMenu(mnuFileExport, mnuFileExportAddress, "GUI.Main.FDeviceView.MenuItem_0_4_0")       ' Address book
            AddMenu(mnuFileExport, mnuFileExportUser, "GUI.Main.FDeviceView.MenuItem_0_4_1")          ' Users
            AddMenu(mnuFileExport, mnuFileExportTrack, "GUI.Main.FDeviceView.MenuItem_0_4_2")         ' Account tracks
            AddMenu(mnuFileExport, mnuFileExportAll, "GUI.Main.FDeviceView.MenuItem_0_4_3")           ' All
            mnuFile.DropDownItems.Add(New ToolStripSeparator)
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
            mnuEdit.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuEdit, mnuEditSearch, "GUI.Main.FDeviceView.MenuItem_1_7")                      ' Search
            AddMenu(mnuEdit, mnuEditSetDefault, "GUI.Main.FDeviceView.MenuItem_1_8")                  ' Set as default
            AddMenu(mnuEdit, mnuListColumnSetting, "GUI.Main.FDeviceView.MenuItem_1_9")               ' List columns
            ' The edit items run the same button of the selected child.
            mnuEditAdd.Tag = "btnAdd_AcsD"
            mnuEditModify.Tag = "btnEdit_AcsD"
            mnuEditRemove.Tag = "btnDelete_Acs"
            mnuEditCopy.Tag = "btnCopy_Acs"
            mnuEditPaste.Tag = "btnPaste_Acs"
            mnuEditSearch.Tag = "btnFind_AcsD"
            mnuEditSetDefault.Tag = "btnDefaultSetting_Acs"
            mnuListColumnSetting.Tag = "btnListColumnSetting_AcsD"

            Me.Text = CResource.GetResource("GUI.Main.FDeviceView", "", "") ' Device settings
            lblSelectFunction_Acs.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlMain.pnlLeft.lblSelectFunction_Acs", "", "") ' Select a function
            btnLoad_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnLoad_AcsD", "", "")     ' Load
            btnWrite_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnWrite_AcsD", "", "")   ' Write
            btnCancel_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnCancel_AcsD", "", "") ' Close
            ' The Fill-docked tree is added before the Top-docked label, so the label takes its
            ' strip first and the tree fills what remains of the panel.
            pnlLeft.Controls.Add(tvwFunction)
            pnlLeft.Controls.Add(lblSelectFunction_Acs)
            pnlButton.Controls.AddRange(New Control() {btnLoad_AcsD, btnWrite_AcsD, btnCancel_AcsD, pgbProgress})
            Me.Controls.Add(pnlLeft)
            Me.Controls.Add(pnlButton)
            ' The menu strip is added last, so it is docked first, across the top, above the left
            ' panel and the button bar; the MDI client area takes what is left.
            Me.Controls.Add(mnuMain)
            Me.MainMenuStrip = mnuMain
        End Sub

        ''' <summary>
        ''' Names the item after the key's last segment, e.g. GUI.Main.FDeviceView.MenuItem_0_4_1
        ''' becomes MenuItem_0_4_1. Its text comes from the resource, and the item goes on the menu
        ''' bar when parent is Nothing, else under parent.
        ''' </summary>
        Private Sub AddMenu(ByVal parent As ToolStripMenuItem, ByVal item As ToolStripMenuItem, ByVal key As String)
            item.Name = key.Substring(key.LastIndexOf(".") + 1)
            item.Text = CResource.GetResource(key, "", "")
            If parent Is Nothing Then
                mnuMain.Items.Add(item)
            Else
                parent.DropDownItems.Add(item)
            End If
        End Sub

#Region "Device data"
        ''' <summary>
        ''' The device data shown: set by the load and the write, it refreshes the open children.
        ''' </summary>
        Public WriteOnly Property DeviceData() As DataObjectV65.CDevice
            Set(ByVal value As DataObjectV65.CDevice)
                Me.TargetDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Form.Shown is raised only on the first display, so the device is loaded once from here;
        ''' a failed load closes the window before it is used.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            If Not LoadDevice() Then
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Loads the device (or its local file) and rebuilds the tree and the children from it.
        ''' </summary>
        Private Function LoadDevice() As Boolean
            ' The last argument is False on the first load from OnShown. It is True once
            ' BuildFunctionTree has made a CParameterInfo, that is, on every reload.
            Dim control As New CMfpLoadControl(Me.TargetDeviceManagementInfo, m_Plugin.DataFolderPath, Me.LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, Me, m_ParameterInfo IsNot Nothing)
            ' A Nothing result leaves the management info, the tree and the children as they were.
            If control.LoadDeviceSetting() Is Nothing Then Return False
            ' Set through the property, so the plug-in also gets the info the load returns.
            ' BuildFunctionTree then reads TargetDevice as it stands at this point.
            Me.TargetDeviceManagementInfo = control.DeviceManagementInfo
            BuildFunctionTree()
            Return True
        End Function

        Private Sub BuildFunctionTree()
            ' The old children are closed first, because the new m_Views array made below no
            ' longer refers to them.
            For Each child As Form In Me.MdiChildren
                child.Close()
            Next
            m_ParameterInfo = New CParameterInfo(Me.TargetDeviceManagementInfo, m_Plugin.MessageBoxTitle, m_Plugin.DataFolderPath, m_Plugin.HelpFolderPath, Me.TargetDevice)
            m_ParameterInfo.FDeviceView = Me
            ' ReDim to the same upper bound keeps the views indexed like FunctionValueArray.
            ' Handing this same array to CParameterInfo lets it reach the children that
            ' AfterSelect stores in it later.
            ReDim m_Views(UBound(m_ParameterInfo.FunctionValueArray))
            m_ParameterInfo.AbstractMfpView = m_Views
            tvwFunction.Nodes.Clear()
            Dim parent As TreeNode = Nothing
            For i As Integer = 0 To UBound(m_ParameterInfo.FunctionValueArray)
                Dim nodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType = m_ParameterInfo.FunctionValueArray(i)
                ' A type is a root when its name ends in RootType (e.g. AuthRootType) or when it
                ' is BoxInfo; BoxList does not match, so it is placed under a root.
                Dim isRoot As Boolean = nodeType.ToString().EndsWith("RootType") OrElse nodeType = CIcarusPh10PluginTypes.FunctionTreeNodeType.BoxInfo
                ' A non-root type without a window gets no node; only roots and types listed in
                ' HasView receive one here.
                If Not isRoot AndAlso Not HasView(nodeType) Then Continue For
                Dim node As New TreeNode(m_ParameterInfo.FunctionStringArray(i)) With {.Tag = nodeType, .NodeFont = tvwFunction.Font}
                m_ParameterInfo.FunctionNodeArray(i) = node
                If isRoot Then
                    tvwFunction.Nodes.Add(node)
                    parent = node
                ElseIf parent IsNot Nothing Then
                    FamilyRoot(nodeType, parent).Nodes.Add(node)
                End If
            Next
            ' Roots without a child that has a window leave the tree. CParameterInfo keeps their nodes:
            ' its admin tree update reads the admin root's node when the admin settings are loaded.
            For Each root As TreeNode In tvwFunction.Nodes.Cast(Of TreeNode).ToList()
                If root.Nodes.Count = 0 AndAlso Not HasView(CType(root.Tag, CIcarusPh10PluginTypes.FunctionTreeNodeType)) Then
                    root.Remove()
                End If
            Next
            tvwFunction.ExpandAll()
            ' UpdateTree runs once every node exists, before the selection below.
            m_ParameterInfo.UpdateTree(Me.TargetDevice)
            ' Selecting the first root raises AfterSelect, which creates and shows that root's
            ' child (if it has one) and sets the menus.
            If tvwFunction.Nodes.Count > 0 Then tvwFunction.SelectedNode = tvwFunction.Nodes(0)
        End Sub

        ''' <summary>
        ''' The root a function's node stands under: its family's (address book, auth, device
        ''' information, boxes: BoxInfo, as 038's BoxRootType), where the array lists the node after
        ''' another family's root (the auth servers, the box list); else the root before it.
        ''' </summary>
        Private Function FamilyRoot(ByVal nodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType, ByVal parent As TreeNode) As TreeNode
            ' The family prefix is the name without "Info": DeviceSystemType matches "Device", and
            ' so does DeviceCounterType. BoxList matches "Box", AddressPageName matches "Address",
            ' and AuthModeServerType matches "Auth".
            For Each family As String In {"Address", "Auth", "DeviceInfo", "Box"}
                If nodeType.ToString().StartsWith(family.Replace("Info", "")) Then
                    ' The root looked up is BoxInfo for the Box family and family & "RootType" for
                    ' the others, e.g. DeviceInfoRootType or AuthRootType.
                    Dim index As Integer = Array.FindIndex(m_ParameterInfo.FunctionValueArray, Function(t) t.ToString() = If(family = "Box", "BoxInfo", family & "RootType"))
                    If index >= 0 AndAlso m_ParameterInfo.FunctionNodeArray(index) IsNot Nothing Then Return m_ParameterInfo.FunctionNodeArray(index)
                End If
            Next
            ' Used when no prefix matches, when the family root is not in the array, or when it
            ' has no node yet.
            Return parent
        End Function

        ''' <summary>
        ''' Names the same twelve types that CreateView builds; a type added to only one of the two
        ''' would give a node that shows nothing, or a child that no node reaches.
        ''' </summary>
        Private Shared Function HasView(ByVal nodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType) As Boolean
            Select Case nodeType
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthUserType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressRootType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressTextType, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressPageName, _
                     CIcarusPh10PluginTypes.FunctionTreeNodeType.BoxList
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Each child gets the window's info, its device and the shared CParameterInfo as they are
        ''' when its node is first selected; an unlisted type returns Nothing.
        ''' </summary>
        Private Function CreateView(ByVal nodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType) As AbstractMfpView
            Dim info As CDeviceManagementInfo = Me.TargetDeviceManagementInfo
            Dim device As DataObjectV65.CDevice = Me.TargetDevice
            Select Case nodeType
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType
                    Return New MdiChild.DeviceInfo.MfpDeviceInfo(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType
                    Return New MdiChild.DeviceInfo.MfpCounterInfo(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
                    Return New MdiChild.AuthSetting.MfpTrackSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthUserType
                    Return New MdiChild.AuthSetting.MfpUserSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType
                    Return New MdiChild.AuthSetting.MfpServerSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressRootType
                    Return New MdiChild.AddressSetting.MfpAddressInfo(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                    Return New MdiChild.AddressSetting.MfpAbbrSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
                    Return New MdiChild.AddressSetting.MfpGroupSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressProgramType
                    Return New MdiChild.AddressSetting.MfpProgramKeySetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressTextType
                    Return New MdiChild.AddressSetting.MFPTextSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressPageName
                    Return New MdiChild.AddressSetting.MfpPageNameSetting(info, device, m_ParameterInfo)
                Case CIcarusPh10PluginTypes.FunctionTreeNodeType.BoxList
                    Return New MdiChild.BoxInfo.MfpBoxList(info, device, m_ParameterInfo)
            End Select
            Return Nothing
        End Function

        Private Sub tvwFunction_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwFunction.AfterSelect
            m_CurrentFunction = CType(e.Node.Tag, CIcarusPh10PluginTypes.FunctionTreeNodeType)
            m_ParameterInfo.SelectedFunction = m_CurrentFunction
            ' Tags come from FunctionValueArray, so the boxed enum is found through Equals, and
            ' its index is also the index of the node's slot in m_Views.
            Dim index As Integer = Array.IndexOf(m_ParameterInfo.FunctionValueArray, e.Node.Tag)
            If m_Views(index) Is Nothing Then
                m_Views(index) = CreateView(m_CurrentFunction)
                ' For a root without a window the slot stays Nothing, so the next selection tries
                ' again; only the menus change.
                If m_Views(index) Is Nothing Then
                    SetMenuEnabled()
                    Return
                End If
                ' Borderless and docked to fill the MDI client area, the child looks like a part
                ' of this window.
                m_Views(index).MdiParent = Me
                m_Views(index).FormBorderStyle = FormBorderStyle.None
                m_Views(index).Dock = DockStyle.Fill
                m_Views(index).Show()
            End If
            ' Children stay open once made, so going back to a node shows the same child with its
            ' edits; BringToFront puts it over the others.
            m_Views(index).BringToFront()
            SetMenuEnabled()
        End Sub

        ''' <summary>
        ''' Switches the menus on and off for the selected function and the data.
        ''' </summary>
        Public Sub SetMenuEnabled()
            ' Reads TargetDevice and both of its data parts, so the device must be set before the
            ' first selection or call.
            CMenu.SetMenuEnabled(Me, m_CurrentFunction, Me.TargetDevice.DeviceData, Me.TargetDevice.DeviceDataB02)
        End Sub

        ''' <summary>
        ''' The selected child sets the edit menu items for its own list (each Mfp* child has
        ''' its SetButtonsEnabled).
        ''' </summary>
        Public Sub SetButtonsEnabled()
            Dim view As AbstractMfpView = ActiveView()
            ' CObj makes the call late-bound: the method is found by name on the child's actual
            ' type at run time, so a child without SetButtonsEnabled raises
            ' MissingMemberException.
            If view IsNot Nothing Then CObj(view).SetButtonsEnabled()
        End Sub

        Private Function ActiveView() As AbstractMfpView
            ' Nothing before the first build or with no selection; a selected root without a
            ' window also gives Nothing, from its empty slot.
            If m_ParameterInfo Is Nothing OrElse tvwFunction.SelectedNode Is Nothing Then Return Nothing
            Return m_Views(Array.IndexOf(m_ParameterInfo.FunctionValueArray, tvwFunction.SelectedNode.Tag))
        End Function

        ''' <summary>The tree shows the auth LDAP server node (CParameterInfo checks its settings only then).</summary>
        Public ReadOnly Property ExistsAuthLdapSetingNode() As Boolean
            Get
                Return HasNode(CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthLdapServerSetting)
            End Get
        End Property

        ''' <summary>The tree shows the PrintEasy authentication node.</summary>
        Public ReadOnly Property ExsitPrintEasySettingNode() As Boolean
            Get
                Return HasNode(CIcarusPh10PluginTypes.FunctionTreeNodeType.PrintEasyAuthentication)
            End Get
        End Property

        Private Function HasNode(ByVal nodeType As CIcarusPh10PluginTypes.FunctionTreeNodeType) As Boolean
            ' True when the type is listed and its node entry is set. A root removed from the tree
            ' keeps its entry, so it still counts here.
            Dim index As Integer = Array.IndexOf(m_ParameterInfo.FunctionValueArray, nodeType)
            Return index >= 0 AndAlso m_ParameterInfo.FunctionNodeArray(index) IsNot Nothing
        End Function

        ''' <summary>
        ''' True when the device counts its accounts by password only.
        ''' </summary>
        Public Function IsTrackTypePassword() As Boolean
            Return m_ParameterInfo.IsTrackTypePassword(Me.TargetDevice)
        End Function

        ''' <summary>
        ''' True when the admin settings are edited or in error.
        ''' </summary>
        Public Function IsAdminModorErr() As Boolean
            Return m_ParameterInfo.AdminSettingOnEdited OrElse m_ParameterInfo.AdminSettingOnError
        End Function

        ''' <summary>
        ''' The progress of a load or write that reports none of its own (local file).
        ''' </summary>
        Public Sub OnNextProgress(ByVal progress As Double)
            ' Clamped to the bar's default 0 to 100 range, e.g. 130.7 gives 100, -5 gives 0, and
            ' 42.6 rounds to 43; values outside the range would make ProgressBar throw.
            pgbProgress.Value = CInt(Math.Max(0, Math.Min(100, progress)))
        End Sub
#End Region

#Region "Load, write, export, import, auth restore"
        Private Sub LoadFromDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad_AcsD.Click, mnuLoadFromDevice.Click
            ' The result is ignored: a failed reload leaves the window showing its previous data.
            LoadDevice()
        End Sub

        Private Sub WriteToDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite_AcsD.Click, mnuWriteToDevice.Click
            Dim result As Boolean
            Dim control As New CMfpWriteControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, False, False, Me)
            ' WriteDeviceSetting reports success through the ByRef result and returns the device
            ' data to show next.
            Dim device As DataObjectV65.CDevice = control.WriteDeviceSetting(result)
            If result Then
                ' On success the returned device replaces the shown one and the tree and children
                ' are rebuilt from it; on failure both stay as they were.
                Me.TargetDevice = device
                BuildFunctionTree()
            Else
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg("Message_WriteError", "")
            End If
        End Sub

        Private Sub Export(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExportAddress.Click, mnuFileExportUser.Click, mnuFileExportTrack.Click, mnuFileExportAll.Click
            ' The dialog is disposed when the Using block ends, including on the early return
            ' below.
            Using dialog As New SaveFileDialog With {.Filter = Utility.CConst.MFP_FILE_FILTER, .DefaultExt = Utility.CConst.MFP_FILE_EXT}
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                ' The handler does not look at which of the four items was clicked; each one
                ' passes the whole device and management info to ExportToFile.
                If Not CLocalFileConctol.ExportToFile(Me.TargetDevice, Me.TargetDeviceManagementInfo, dialog.FileName, m_Plugin.CryptoKey) Then
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_WriteError", "")
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Imports the address book of a backup file (*.bin with its crypto key) of this device into
        ''' the window's data, then shows it as changed.
        ''' </summary>
        Private Sub ImportFromBackupFile(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportAddress.Click
            Dim import As New FileIO.CFileImport(Me)
            Dim device As DataObjectV65.CDevice = Me.TargetDevice
            ' The device's date, against which the imported certificates' expiry is checked.
            Dim clock As DataObjectV65.Device.Common.CCommonTime = device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting.ComDateTime
            ' The parts are joined without padding, so month 3 and day 7 give ".../3/7".
            Dim devDate As String = clock.Year & "/" & clock.Month & "/" & clock.Day
            If Not import.ExecuteImportAddress(device, Me.TargetDeviceManagementInfo, m_Plugin.HelpFolderPath, devDate, device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) Then
                ' No message when the user cancelled the import; either way the window's data is
                ' left as it was.
                If Not import.UserCancel Then
                    ' A file its key does not open (or of another device).
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_FailedFileUnmatchPassword", "")
                End If
                Return
            End If
            ' The imported data is shown through a full rebuild, so any open children are
            ' replaced.
            Me.TargetDevice = device
            BuildFunctionTree()
        End Sub

        ''' <summary>
        ''' Restores the auth settings of a backup file of this device (*.bin with its crypto key) to
        ''' the device (the auth restore wizard) and shows what the device holds after it.
        ''' </summary>
        Private Sub RestoreAuthSetting(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthRestore.Click
            Dim import As New FileIO.CFileImport(Me)
            Dim device As DataObjectV65.CDevice = Me.TargetDevice
            If Not import.ExecuteImportAuthSetting(device, Me.TargetDevice, Me.TargetDeviceManagementInfo, m_Plugin.HelpFolderPath) Then
                If Not import.UserCancel Then
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_LoadError_DataConflict", "")
                End If
                Return
            End If
            ' The backup's settings are written over the device as this window read it, which the
            ' restore checks the device against (DeviceDataB02).
            device.DeviceDataB02 = Me.TargetDevice.DeviceDataB02.Copy
            ' String Equals is exact and case-sensitive, so only the text VendorKM sets the flag.
            Dim isVendorKM As Boolean = Me.TargetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode.Equals("VendorKM")
            Dim control As New AuthRestore.AuthRestoreControl(Me.TargetDeviceManagementInfo, device, Me, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_Plugin.MessageBoxTitle, m_Plugin.HelpFolderPath, import.bDeviceConflict, import.CanUseAuthDevice, False, isVendorKM)
            ' When the restore is not carried out, the window keeps its device, its management
            ' info and its tree.
            If Not control.Execute() Then Return
            ' Set through the property, so the plug-in gets the restore's management info too; the
            ' tree is then rebuilt from the restore's result device.
            Me.TargetDeviceManagementInfo = control.ResultManagementInfo
            Me.TargetDevice = control.ResultDevice
            BuildFunctionTree()
        End Sub

        ''' <summary>
        ''' Changes the device's auth mode through the change-auth-mode wizard, which writes it, then
        ''' loads what the device holds after it.
        ''' </summary>
        Private Sub ChangeAuthMode(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthModeChange.Click
            ' GetTemplate reads the template file again on each run of the wizard.
            Dim wizard As New ChangeAuthMode.CWizardControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, GetTemplate(), Me, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_Plugin.MessageBoxTitle, m_Plugin.HelpFolderPath)
            If Not wizard.Execute() Then Return
            ' The new info is stored before the reload. LoadDevice's result is ignored, so if the
            ' load fails the old tree stays, paired with the new management info.
            Me.TargetDeviceManagementInfo = wizard.ResultManagementInfo
            LoadDevice()
        End Sub

        Private Sub EditMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditAdd.Click, mnuEditModify.Click, mnuEditRemove.Click, mnuEditCopy.Click, mnuEditPaste.Click, mnuEditSearch.Click, mnuEditSetDefault.Click, mnuListColumnSetting.Click
            Dim view As AbstractMfpView = ActiveView()
            If view Is Nothing Then Return
            ' Find searches all nested controls of the child for the button named in the item's
            ' Tag.
            Dim found() As Control = view.Controls.Find(CStr(CType(sender, ToolStripMenuItem).Tag), True)
            ' Only the first match counts, and only if it is a Button; PerformClick runs the
            ' child's own click code, so the menu item and the button behave the same.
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
            ' Path.Combine joins the parts without resolving "..", so the folder above the data
            ' folder is left for the file system to resolve.
            Return v2.Plugin.InterfaceDefine.Template.CTemplate.CreateInstance(IO.Path.Combine(m_Plugin.DataFolderPath, "..", "Template", "Template.xml"))
        End Function

        Public ReadOnly Property ClipBoardDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ClipBoardDeviceManagementInfo
            End Get
        End Property

        Public Sub ClipBoardCopyUser(ByVal users As DataObjectV65.Device.UserAuth.CUserInfoCollection)
            ' The collection is stored as passed, and the info records which device it came from
            ' for later pastes; a track copy overwrites that same info.
            m_ClipBoardUser = users
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteUser() As DataObjectV65.Device.UserAuth.CUserInfoCollection
            Get
                Return m_ClipBoardUser
            End Get
        End Property

        Public Function ClipBoardCountUser() As Integer
            ' Counts the stored collection: 0 before any copy, since the field starts as an empty
            ' collection.
            Return m_ClipBoardUser.Count
        End Function

        Public Sub ClipBoardCopyTrack(ByVal tracks As DataObjectV65.Device.UserAuth.CTrackInfoCollection)
            m_ClipBoardTrack = tracks
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteTrack() As DataObjectV65.Device.UserAuth.CTrackInfoCollection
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
