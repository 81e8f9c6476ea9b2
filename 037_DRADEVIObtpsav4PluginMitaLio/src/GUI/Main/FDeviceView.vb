' Hosts one device's settings as an MDI window. The left tree lists functions, and the first time
' a node is selected the matching Mfp* child is created; it is kept in m_Views at the node's index
' in the parameter info's FunctionValueArray. A load, a successful write, a successful import and
' an auth restore all end in BuildFunctionTree. That method closes every child, builds a new
' CParameterInfo from the current TargetDevice and rebuilds the tree, so the children are
' recreated from the new data. Edit menu clicks are routed to the same-named button of the active
' child. The children exchange copied speed dials, users and tracks through the clipboard members.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl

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
        Friend WithEvents mnuFileImportFromFile As New ToolStripMenuItem
        Friend WithEvents mnuFileImportFromFileAll As New ToolStripMenuItem
        Friend mnuFileExport As New ToolStripMenuItem
        Friend WithEvents mnuFileExportAddress As New ToolStripMenuItem
        Friend WithEvents mnuFileExportUser As New ToolStripMenuItem
        Friend WithEvents mnuFileExportTrack As New ToolStripMenuItem
        Friend WithEvents mnuFileExportAll As New ToolStripMenuItem
        Friend WithEvents mnuAuthRestore As New ToolStripMenuItem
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
        ' Items that CMenu switches and that no present window or controller runs: not shown.
        Friend mnuFileImportFromDevice As New ToolStripMenuItem
        Friend mnuFileImportFromOldDeviceFile As New ToolStripMenuItem
        Friend mnuFileImportFromLDAP As New ToolStripMenuItem
        Friend mnuFileImportFromICCardFile As New ToolStripMenuItem
        Friend mnuFileImportFromICCardFileSerial As New ToolStripMenuItem
        Friend mnuFileImportFromHidICCardFile As New ToolStripMenuItem
        Friend mnuFileImportRtua As New ToolStripMenuItem
        Friend mnuFileExportRtua As New ToolStripMenuItem
        Friend mnuAbbrSetting As New ToolStripMenuItem
        Friend mnuAddressSettingClear As New ToolStripMenuItem
        Friend mnuAuthSetting As New ToolStripMenuItem
        Friend mnuAuthModeChange As New ToolStripMenuItem
        Friend mnuAuthCounterDivisionChange As New ToolStripMenuItem
        Friend mnuClearCounter As New ToolStripMenuItem
        Friend mnuClearCounterUser As New ToolStripMenuItem
        Friend mnuClearCounterTrack As New ToolStripMenuItem
        Friend mnuSettingLimit As New ToolStripMenuItem
        Friend mnuSettingLimitUser As New ToolStripMenuItem
        Friend mnuSettingLimitTrack As New ToolStripMenuItem

        Friend pnlLeft As New Panel With {.Name = "pnlLeft", .Dock = DockStyle.Left, .Width = 220}
        Friend lblSelectFunction_Acs As New Label With {.Name = "lblSelectFunction_Acs", .Dock = DockStyle.Top, .Height = 20}
        Friend WithEvents tvwFunction As New TreeView With {.Name = "tvwFunction", .Dock = DockStyle.Fill, .HideSelection = False}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnLoad_AcsD As New Button With {.Name = "btnLoad_AcsD", .Width = 100, .Top = 8, .Left = 8}
        Friend WithEvents btnWrite_AcsD As New Button With {.Name = "btnWrite_AcsD", .Width = 100, .Top = 8, .Left = 116}
        Friend WithEvents btnCancel_AcsD As New Button With {.Name = "btnCancel_AcsD", .Width = 100, .Top = 8, .Left = 224}
        ''' <summary>
        ''' Starts hidden; OnNextProgress sets only its value.
        ''' </summary>
        Friend pgbProgress As New ProgressBar With {.Name = "pgbProgress", .Width = 200, .Top = 10, .Left = 340, .Visible = False}
#End Region

#Region "Members"
        Private m_Plugin As CMitaLio
        Private m_ParameterInfo As CParameterInfo
        ''' <summary>
        ''' Runs parallel to m_ParameterInfo.FunctionValueArray. Entry i is the child for the
        ''' function at index i, or Nothing until that node is first selected. BuildFunctionTree
        ''' reallocates the array and hands this same array to the parameter info.
        ''' </summary>
        Private m_Views() As AbstractMfpView
        ''' <summary>
        ''' Stays PanelTypeNone until the first tree selection, so a SetMenuEnabled call before then
        ''' passes that value to CMenu.
        ''' </summary>
        Private m_CurrentFunction As CMitaLioTypes.FunctionTreeNodeType = CMitaLioTypes.FunctionTreeNodeType.PanelTypeNone
        ''' <summary>
        ''' One record for all three clipboards: it holds the management info of whichever kind was
        ''' copied last.
        ''' </summary>
        Private m_ClipBoardDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>
        ''' The clipboards start as empty collections, so the Count functions return 0 before any
        ''' copy.
        ''' </summary>
        Private m_ClipBoardAbbr As New DataObjectV401.Device.Address.CAbbrCollection
        Private m_ClipBoardUser As New DataObjectV401.Device.UserAuth.CUserInfoCollection
        Private m_ClipBoardTrack As New DataObjectV401.Device.UserAuth.CTrackInfoCollection

        Public Property LogFolderPath() As String
        Public Property TargetDevice() As DataObjectV401.CDevice
        Private m_TargetDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>The device's management info; the plug-in takes each one the window gets, as the program keeps it.</summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
                ' m_Plugin is assigned first in the constructor, so this setter can forward to it
                ' from then on.
                m_Plugin.TargetDeviceManagementInfo = value
            End Set
        End Property
#End Region

        Public Sub New(ByVal _MitaLio As CMitaLio)
            m_Plugin = _MitaLio
            Me.Name = "FDeviceView"
            ' Setting this adds the MDI client area. The Mfp* children are shown in it, beside
            ' pnlLeft and above pnlButton.
            Me.IsMdiContainer = True
            Me.ClientSize = New Drawing.Size(900, 600)
            Me.StartPosition = FormStartPosition.CenterParent

            ' Menu texts are the FDeviceView.MenuItem_n_m resources, in menu order.
            AddMenu(Nothing, mnuFile, "GUI.Main.FDeviceView.MenuItem_0")                              ' File
            AddMenu(mnuFile, mnuLoadFromDevice, "GUI.Main.FDeviceView.MenuItem_0_0")                  ' Load from device
            AddMenu(mnuFile, mnuWriteToDevice, "GUI.Main.FDeviceView.MenuItem_0_1")                   ' Write to device
            mnuFile.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuFile, mnuFileImport, "GUI.Main.FDeviceView.MenuItem_0_3")                      ' Import
            AddMenu(mnuFileImport, mnuFileImportFromFile, "GUI.Main.FDeviceView.MenuItem_0_3_0")      ' Address book from a backup file
            AddMenu(mnuFileImport, mnuFileImportFromFileAll, "GUI.Main.FDeviceView.MenuItem_0_3_1")   ' Auth settings from a backup file
            AddMenu(mnuFile, mnuFileExport, "GUI.Main.FDeviceView.MenuItem_0_4")                      ' Export
            AddMenu(mnuFileExport, mnuFileExportAddress, "GUI.Main.FDeviceView.MenuItem_0_4_0")       ' Address book
            AddMenu(mnuFileExport, mnuFileExportUser, "GUI.Main.FDeviceView.MenuItem_0_4_1")          ' Users
            AddMenu(mnuFileExport, mnuFileExportTrack, "GUI.Main.FDeviceView.MenuItem_0_4_2")         ' Account tracks
            AddMenu(mnuFileExport, mnuFileExportAll, "GUI.Main.FDeviceView.MenuItem_0_4_3")           ' All
            mnuFile.DropDownItems.Add(New ToolStripSeparator)
            AddMenu(mnuFile, mnuAuthRestore, "GUI.Main.FDeviceView.MenuItem_0_6")                     ' Restore auth settings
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
            pnlLeft.Controls.Add(tvwFunction)
            pnlLeft.Controls.Add(lblSelectFunction_Acs)
            pnlButton.Controls.AddRange(New Control() {btnLoad_AcsD, btnWrite_AcsD, btnCancel_AcsD, pgbProgress})
            Me.Controls.Add(pnlLeft)
            Me.Controls.Add(pnlButton)
            ' mnuMain is added last, so it is docked first across the top. pnlButton then takes
            ' the bottom, pnlLeft the left side, and the MDI client area fills the rest.
            Me.Controls.Add(mnuMain)
            Me.MainMenuStrip = mnuMain
        End Sub

        Private Sub AddMenu(ByVal parent As ToolStripMenuItem, ByVal item As ToolStripMenuItem, ByVal key As String)
            ' The item's Name is the key's last segment; for example,
            ' "GUI.Main.FDeviceView.MenuItem_0_3_1" gives "MenuItem_0_3_1".
            item.Name = key.Substring(key.LastIndexOf(".") + 1)
            item.Text = CResource.GetResource(key, "", "")
            ' With no parent, the item becomes a top-level entry of mnuMain.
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
        Public WriteOnly Property DeviceData() As DataObjectV401.CDevice
            Set(ByVal value As DataObjectV401.CDevice)
                Me.TargetDevice = value
            End Set
        End Property

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            ' This is the first load. If it fails, the window that was just shown is closed.
            If Not LoadDevice() Then
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Loads the device (or its local file) and rebuilds the tree and the children from it.
        ''' </summary>
        Private Function LoadDevice() As Boolean
            ' The last argument is False only on the first load, because m_ParameterInfo is made
            ' by BuildFunctionTree.
            Dim control As New CMfpLoadControl(Me.TargetDeviceManagementInfo, m_Plugin.DataFolderPath, Me.LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, Me, m_ParameterInfo IsNot Nothing)
            ' A Nothing result means failure. LoadFromDevice and RestoreAuthSetting ignore this
            ' return, so a failed reload there leaves the current tree and children as they were.
            If control.LoadDeviceSetting() Is Nothing Then Return False
            ' The value goes through the property, so the plug-in also gets the management info
            ' that the load returned.
            Me.TargetDeviceManagementInfo = control.DeviceManagementInfo
            BuildFunctionTree()
            Return True
        End Function

        Private Sub BuildFunctionTree()
            ' Old children are closed before m_Views is replaced, so none stays open without an
            ' entry in the new array.
            For Each child As Form In Me.MdiChildren
                child.Close()
            Next
            ' The parameter info is built from TargetDevice as it is now. Every child created
            ' after this gets this instance.
            m_ParameterInfo = New CParameterInfo(Me.TargetDeviceManagementInfo, m_Plugin.MessageBoxTitle, m_Plugin.DataFolderPath, m_Plugin.HelpFolderPath, Me.TargetDevice)
            m_ParameterInfo.FDeviceView = Me
            ' This gives one slot per function value; for example, 12 values give UBound 11, and
            ' ReDim(11) makes 12 slots.
            ReDim m_Views(UBound(m_ParameterInfo.FunctionValueArray))
            m_ParameterInfo.AbstractMfpView = m_Views
            tvwFunction.Nodes.Clear()
            Dim parent As TreeNode = Nothing
            For i As Integer = 0 To UBound(m_ParameterInfo.FunctionValueArray)
                Dim nodeType As CMitaLioTypes.FunctionTreeNodeType = m_ParameterInfo.FunctionValueArray(i)
                ' A root is recognised only by its enum member name ending in "RootType", so
                ' renaming a member changes the tree's shape.
                Dim isRoot As Boolean = nodeType.ToString().EndsWith("RootType")
                ' A non-root function with no window gets no node, and its FunctionNodeArray entry
                ' is left untouched.
                If Not isRoot AndAlso Not HasView(nodeType) Then Continue For
                Dim node As New TreeNode(m_ParameterInfo.FunctionStringArray(i)) With {.Tag = nodeType, .NodeFont = tvwFunction.Font}
                m_ParameterInfo.FunctionNodeArray(i) = node
                If isRoot Then
                    tvwFunction.Nodes.Add(node)
                    parent = node
                ElseIf parent IsNot Nothing Then
                    parent.Nodes.Add(node)
                End If
            Next
            ' Roots without a child that has a window are dropped.
            For Each root As TreeNode In tvwFunction.Nodes.Cast(Of TreeNode).ToList()
                ' AddressRootType stays even with no children because it has its own window. Any
                ' other root whose children were all filtered out is removed.
                If root.Nodes.Count = 0 AndAlso Not HasView(CType(root.Tag, CMitaLioTypes.FunctionTreeNodeType)) Then
                    ' Array.IndexOf compares the boxed enum values and returns the first match, so
                    ' only the first entry of a type listed twice is cleared.
                    m_ParameterInfo.FunctionNodeArray(Array.IndexOf(m_ParameterInfo.FunctionValueArray, root.Tag)) = Nothing
                    root.Remove()
                End If
            Next
            tvwFunction.ExpandAll()
            m_ParameterInfo.UpdateTree(Me.TargetDevice)
            ' Selecting the first root raises AfterSelect, which creates its child. With an empty
            ' tree, no child is opened.
            If tvwFunction.Nodes.Count > 0 Then tvwFunction.SelectedNode = tvwFunction.Nodes(0)
        End Sub

        Private Shared Function HasView(ByVal nodeType As CMitaLioTypes.FunctionTreeNodeType) As Boolean
            ' This list must match the cases in CreateView. A type in this list only gets a node
            ' that opens nothing; a type in CreateView only never gets a node.
            Select Case nodeType
                Case CMitaLioTypes.FunctionTreeNodeType.DeviceSystemType, _
                     CMitaLioTypes.FunctionTreeNodeType.AuthAccountType, _
                     CMitaLioTypes.FunctionTreeNodeType.AuthUserType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressRootType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressGroupType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressProgramType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressTitleType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressTextType, _
                     CMitaLioTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                    Return True
            End Select
            Return False
        End Function

        Private Function CreateView(ByVal nodeType As CMitaLioTypes.FunctionTreeNodeType) As AbstractMfpView
            Dim info As CDeviceManagementInfo = Me.TargetDeviceManagementInfo
            Dim device As DataObjectV401.CDevice = Me.TargetDevice
            ' Each type that HasView accepts maps to its own child class. Anything else returns
            ' Nothing.
            Select Case nodeType
                Case CMitaLioTypes.FunctionTreeNodeType.DeviceSystemType
                    Return New MdiChild.DeviceInfo.MfpDeviceInfo(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType
                    Return New MdiChild.AuthSetting.MfpTrackSetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType
                    Return New MdiChild.AuthSetting.MfpUserSetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressRootType
                    Return New MdiChild.AddressSetting.MfpAddressInfo(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType
                    Return New MdiChild.AddressSetting.MfpAbbrSetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressGroupType
                    Return New MdiChild.AddressSetting.MfpGroupSetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressProgramType
                    Return New MdiChild.AddressSetting.MfpProgramKeySetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressTitleType
                    Return New MdiChild.AddressSetting.MfpTitleSetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressTextType
                    Return New MdiChild.AddressSetting.MfpTextSetting(info, device, m_ParameterInfo)
                Case CMitaLioTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                    Return New MdiChild.AddressSetting.MfpPrefixSuffixSetting(info, device, m_ParameterInfo)
            End Select
            Return Nothing
        End Function

        Private Sub tvwFunction_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwFunction.AfterSelect
            ' The Tag holds the enum value set when BuildFunctionTree made the node.
            m_CurrentFunction = CType(e.Node.Tag, CMitaLioTypes.FunctionTreeNodeType)
            m_ParameterInfo.SelectedFunction = m_CurrentFunction
            ' This is the node's slot in m_Views, found by the same first-match lookup that
            ' BuildFunctionTree uses.
            Dim index As Integer = Array.IndexOf(m_ParameterInfo.FunctionValueArray, e.Node.Tag)
            If m_Views(index) Is Nothing Then
                m_Views(index) = CreateView(m_CurrentFunction)
                ' A root without a window gets no child; the children already open are not
                ' changed, and only the menus are updated.
                If m_Views(index) Is Nothing Then
                    SetMenuEnabled()
                    Return
                End If
                ' The child is borderless and filled, so it looks like part of this window's
                ' client area.
                m_Views(index).MdiParent = Me
                m_Views(index).FormBorderStyle = FormBorderStyle.None
                m_Views(index).Dock = DockStyle.Fill
                m_Views(index).Show()
            End If
            ' On later selections the cached child is brought forward instead of being created
            ' again.
            m_Views(index).BringToFront()
            SetMenuEnabled()
        End Sub

        ''' <summary>
        ''' Switches the menus on and off for the selected function and the data.
        ''' </summary>
        Public Sub SetMenuEnabled()
            ' TargetDevice must be set before this is called. CMenu gets both its DeviceData and
            ' DeviceDataB02.
            CMenu.SetMenuEnabled(Me, m_CurrentFunction, Me.TargetDevice.DeviceData, Me.TargetDevice.DeviceDataB02)
        End Sub

        ''' <summary>
        ''' The selected child sets the edit menu items for its own list (each Mfp* child has
        ''' its SetButtonsEnabled).
        ''' </summary>
        Public Sub SetButtonsEnabled()
            Dim view As AbstractMfpView = ActiveView()
            ' This call is late-bound. The child's runtime type must have a public
            ' SetButtonsEnabled, or the call fails at run time with MissingMemberException.
            If view IsNot Nothing Then CObj(view).SetButtonsEnabled()
        End Sub

        Private Function ActiveView() As AbstractMfpView
            ' Returns Nothing before the first tree build or while no node is selected.
            If m_ParameterInfo Is Nothing OrElse tvwFunction.SelectedNode Is Nothing Then Return Nothing
            ' This can still be Nothing when the selected node's child has not been created, for
            ' example a root without a window.
            Return m_Views(Array.IndexOf(m_ParameterInfo.FunctionValueArray, tvwFunction.SelectedNode.Tag))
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
            ' The value is clamped to the bar's default 0–100 range, then rounded by CInt; for
            ' example, 123.4 gives 100, -5 gives 0, and 42.6 gives 43.
            pgbProgress.Value = CInt(Math.Max(0, Math.Min(100, progress)))
        End Sub
#End Region

#Region "Load, write, export, import, auth restore"
        Private Sub LoadFromDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad_AcsD.Click, mnuLoadFromDevice.Click
            LoadDevice()
        End Sub

        Private Sub WriteToDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite_AcsD.Click, mnuWriteToDevice.Click
            Dim result As Boolean
            ' The write sends the current TargetDevice, including any changes the children have
            ' made to it.
            Dim control As New CMfpWriteControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, False, Me)
            ' WriteDeviceSetting reports success through the ByRef result. The returned device is
            ' used only when result is True.
            Dim device As DataObjectV401.CDevice = control.WriteDeviceSetting(result)
            If result Then
                ' The device returned by the write replaces the window's data. The rebuild then
                ' closes the children, and they are recreated from it on selection.
                Me.TargetDevice = device
                BuildFunctionTree()
            Else
                ' On failure the window keeps its current data and children, and only the error
                ' message is shown.
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg("Message_WriteError", "")
            End If
        End Sub

        ''' <summary>
        ''' The handler does not read sender, so all four export items call ExportToFile with the
        ''' same arguments.
        ''' </summary>
        Private Sub Export(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExportAddress.Click, mnuFileExportUser.Click, mnuFileExportTrack.Click, mnuFileExportAll.Click
            Using dialog As New SaveFileDialog With {.Filter = Utility.CConst.MFP_FILE_FILTER, .DefaultExt = Utility.CConst.MFP_FILE_EXT}
                ' Cancelling the file dialog ends the export before the key is asked for.
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                ' The backup's crypto key, asked twice: the import from a backup file asks it again.
                Dim key As New FInputCryptoKey(m_Plugin.HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore) With {.EnableConfirm = True}
                ' Cancelling the key dialog ends the export, and nothing is written.
                If key.ShowDialog(Me) <> DialogResult.OK Then Return
                If Not CLocalFileConctol.ExportToFile(Me.TargetDevice, Me.TargetDeviceManagementInfo, dialog.FileName, key.Key) Then
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_WriteError", "")
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Imports the address book or the auth settings of a backup file (*.bin, with its crypto
        ''' key) into the window's data (CFileImport), then shows them.
        ''' </summary>
        Private Sub ImportFromFile(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileImportFromFile.Click, mnuFileImportFromFileAll.Click
            Dim import As New FileIO.CFileImport(Me)
            Dim device As DataObjectV401.CDevice = Me.TargetDevice
            Dim result As Boolean
            ' Which menu item raised the click decides between the address import and the auth
            ' import.
            If sender Is mnuFileImportFromFile Then
                result = import.ExecuteImportAddress(device, Me.TargetDeviceManagementInfo, m_Plugin.HelpFolderPath, "")
                ' Only the file's address book is imported: the auth settings stay the window's, which
                ' the write checks the device against (DeviceDataB01).
                If result Then
                    device.DeviceData.Authentication = Me.TargetDevice.DeviceData.Authentication
                    device.DeviceDataB01.Authentication = Me.TargetDevice.DeviceDataB01.Authentication
                    device.DeviceDataB02.Authentication = Me.TargetDevice.DeviceDataB02.Authentication
                End If
            Else
                result = import.ExecuteImportAuthSetting(device, Me.TargetDevice, Me.TargetDeviceManagementInfo, m_Plugin.HelpFolderPath)
                ' The backup's settings stand over the device as this window read it, which the auth
                ' restore checks the device against (DeviceDataB02).
                If result Then device.DeviceDataB02 = Me.TargetDevice.DeviceDataB02.Copy
            End If
            ' A failure caused by the user cancelling ends quietly; any other failure shows the
            ' message below.
            If Not result Then
                If Not import.UserCancel Then
                    ' A file its key does not open (or of another device).
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_FailedFileUnmatchPassword", "")
                End If
                Return
            End If
            ' After a successful import, the data is set and the tree rebuilt, so the children
            ' show the imported settings.
            Me.TargetDevice = device
            BuildFunctionTree()
        End Sub

        ''' <summary>
        ''' Restores the auth settings of the window's data to the device (the auth restore wizard)
        ''' and loads what the device holds after it, which a later write or restore in this window
        ''' checks the device against.
        ''' </summary>
        Private Sub RestoreAuthSetting(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAuthRestore.Click
            ' The control gets the window's current data, folders, key and message title.
            Dim control As New AuthRestore.AuthRestoreControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, Me, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, m_Plugin.MessageBoxTitle, m_Plugin.HelpFolderPath, False, True)
            ' If Execute returns False, the window's data and management info are left unchanged.
            If Not control.Execute() Then Return
            ' The management info is set before LoadDevice, so the reload uses what the restore
            ' returned.
            Me.TargetDeviceManagementInfo = control.ResultManagementInfo
            LoadDevice()
        End Sub

        Private Sub EditMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditAdd.Click, mnuEditModify.Click, mnuEditRemove.Click, mnuEditCopy.Click, mnuEditPaste.Click, mnuEditSearch.Click, mnuEditSetDefault.Click, mnuListColumnSetting.Click
            Dim view As AbstractMfpView = ActiveView()
            If view Is Nothing Then Return
            ' The menu item's Tag names a control, and the search covers the active child's nested
            ' controls too.
            Dim found() As Control = view.Controls.Find(CStr(CType(sender, ToolStripMenuItem).Tag), True)
            ' Only the first match is used, and only when it is a Button; other matches are
            ' ignored.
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
            ' Path.Combine keeps the ".." segment; for example, a data folder of "X\Data" gives
            ' "X\Data\..\Template\Template.xml", which resolves to "X\Template\Template.xml".
            Return v2.Plugin.InterfaceDefine.Template.CTemplate.CreateInstance(IO.Path.Combine(m_Plugin.DataFolderPath, "..", "Template", "Template.xml"))
        End Function

        Public ReadOnly Property ClipBoardDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ClipBoardDeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' The given collection replaces the clipboard, and the current device's management info is
        ''' recorded as its source.
        ''' </summary>
        Public Sub ClipBoardCopyAbbr(ByVal abbrs As DataObjectV401.Device.Address.CAbbrCollection)
            m_ClipBoardAbbr = abbrs
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteAbbr() As DataObjectV401.Device.Address.CAbbrCollection
            Get
                Return m_ClipBoardAbbr
            End Get
        End Property

        Public Function ClipBoardCountAbbr() As Integer
            ' Copying Nothing into the clipboard would make this Count call throw.
            Return m_ClipBoardAbbr.Count
        End Function

        ''' <summary>The copied speed dials come from a device of this plug-in (not from an SDE file).</summary>
        Public ReadOnly Property ClipBoardDeviceType() As v2.Plugin.InterfaceDefine.Transfer.CDragData.ETransferDeviceType
            Get
                ' This returns the same fixed value whatever has been copied.
                Return v2.Plugin.InterfaceDefine.Transfer.CDragData.ETransferDeviceType.ABBR
            End Get
        End Property

        Public Sub ClipBoardCopyUser(ByVal users As DataObjectV401.Device.UserAuth.CUserInfoCollection)
            m_ClipBoardUser = users
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteUser() As DataObjectV401.Device.UserAuth.CUserInfoCollection
            Get
                Return m_ClipBoardUser
            End Get
        End Property

        Public Function ClipBoardCountUser() As Integer
            Return m_ClipBoardUser.Count
        End Function

        Public Sub ClipBoardCopyTrack(ByVal tracks As DataObjectV401.Device.UserAuth.CTrackInfoCollection)
            m_ClipBoardTrack = tracks
            m_ClipBoardDeviceManagementInfo = Me.TargetDeviceManagementInfo
        End Sub

        Public ReadOnly Property ClipBoardPasteTrack() As DataObjectV401.Device.UserAuth.CTrackInfoCollection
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
