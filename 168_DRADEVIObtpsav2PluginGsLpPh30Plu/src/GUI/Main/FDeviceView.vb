' Shows a loaded device in three tabbed lists and lets the user rename address entries, reload,
' write back to the device or export to a file. OnShown runs LoadDevice, which stores the device
' and its management info and then calls FillLists. Each list item keeps its data object in Tag,
' so a rename changes that object directly and marks it Modified. WriteToDevice sends TargetDevice
' through CMfpWriteControl and refills the lists from the device it returns. A failed load on
' first show closes the window, and every management info the window receives is also given to the
' plug-in.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.Library

Namespace GUI.Main
    ''' <summary>
    ''' The device window that GetDeviceInfoFormImpl returns: the loaded address book, users and
    ''' account tracks in three lists (the selected address entry's name is edited below its list), the File menu
    ''' and the Load, Write and Close buttons. It loads the device when it is first shown.
    ''' </summary>
    Public Class FDeviceView
        Inherits System.Windows.Forms.Form

#Region "Controls"
        Friend mnuMain As New MenuStrip
        Friend mnuFile As New ToolStripMenuItem
        Friend WithEvents mnuLoadFromDevice As New ToolStripMenuItem
        Friend WithEvents mnuWriteToDevice As New ToolStripMenuItem
        Friend WithEvents mnuFileExport As New ToolStripMenuItem
        Friend WithEvents mnuFileClose As New ToolStripMenuItem
        Friend tabMain As New TabControl With {.Name = "tabMain", .Dock = DockStyle.Fill}
        ''' <summary>
        ''' With MultiSelect off at most one entry is selected, which the name editing relies on.
        ''' </summary>
        Friend WithEvents lstAbbr As New ListView With {.Name = "lstAbbr", .MultiSelect = False}
        ''' <summary>
        ''' Stays disabled until exactly one address entry is selected.
        ''' </summary>
        Friend WithEvents txtAbbrName As New TextBox With {.Name = "txtAbbrName", .Dock = DockStyle.Bottom, .Enabled = False}
        Friend lstUser As New ListView With {.Name = "lstUser"}
        Friend lstTrack As New ListView With {.Name = "lstTrack"}
        Friend pnlButton As New Panel With {.Name = "pnlButton", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnLoad_AcsD As New Button With {.Name = "btnLoad_AcsD", .Width = 100, .Top = 8, .Left = 8}
        Friend WithEvents btnWrite_AcsD As New Button With {.Name = "btnWrite_AcsD", .Width = 100, .Top = 8, .Left = 116}
        Friend WithEvents btnCancel_AcsD As New Button With {.Name = "btnCancel_AcsD", .Width = 100, .Top = 8, .Left = 224}
#End Region

        Private m_Plugin As CGsLpPh30Plugin

        Public Property LogFolderPath() As String
        Public Property TargetDevice() As DataObjectV23.CDevice
        Private m_TargetDeviceManagementInfo As CDeviceManagementInfo
        ''' <summary>The device's management info; the plug-in takes each one the window gets, as the program keeps it.</summary>
        Public Property TargetDeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_TargetDeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_TargetDeviceManagementInfo = value
                ' The plug-in is given each info set here, including the one from every load.
                m_Plugin.TargetDeviceManagementInfo = value
            End Set
        End Property

        Public Sub New(ByVal _Plugin As CGsLpPh30Plugin)
            m_Plugin = _Plugin
            Me.Name = "FDeviceView"
            Me.ClientSize = New Drawing.Size(700, 500)
            Me.StartPosition = FormStartPosition.CenterParent
            ' The key's last segment becomes the item name; for example,
            ' 'GUI.Main.FDeviceView.MenuItem_0_4' names the export item 'MenuItem_0_4'.
            AddMenu(Nothing, mnuFile, "GUI.Main.FDeviceView.MenuItem_0")
            AddMenu(mnuFile, mnuLoadFromDevice, "GUI.Main.FDeviceView.MenuItem_0_0")
            AddMenu(mnuFile, mnuWriteToDevice, "GUI.Main.FDeviceView.MenuItem_0_1")
            AddMenu(mnuFile, mnuFileExport, "GUI.Main.FDeviceView.MenuItem_0_4")
            AddMenu(mnuFile, mnuFileClose, "GUI.Main.FDeviceView.MenuItem_0_10")
            ' The address list is added first, so TabPages(0) is its page and the name box goes
            ' there.
            AddList(lstAbbr, "tabAddress", "Name", "No", "Address")
            ' The box is added after the list, so it docks first at the bottom of the page and the
            ' list fills the space above it.
            tabMain.TabPages(0).Controls.Add(txtAbbrName)
            AddList(lstUser, "tabUser", "Name")
            AddList(lstTrack, "tabTrack", "Name", "ID")
            btnLoad_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnLoad_AcsD")
            btnWrite_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnWrite_AcsD")
            btnCancel_AcsD.Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton.btnCancel_AcsD")
            pnlButton.Controls.AddRange(New Control() {btnLoad_AcsD, btnWrite_AcsD, btnCancel_AcsD})
            ' Added in this order, the menu docks first at the top, the buttons next at the
            ' bottom, and the tab control fills what is left.
            Me.Controls.Add(tabMain)
            Me.Controls.Add(pnlButton)
            Me.Controls.Add(mnuMain)
            Me.MainMenuStrip = mnuMain
        End Sub

        Private Sub AddMenu(ByVal parent As ToolStripMenuItem, ByVal item As ToolStripMenuItem, ByVal key As String)
            ' If the key has no dot, LastIndexOf returns -1 and the whole key is used.
            item.Name = key.Substring(key.LastIndexOf(".") + 1)
            item.Text = CResource.GetResource(key)
            If parent Is Nothing Then
                mnuMain.Items.Add(item)
            Else
                parent.DropDownItems.Add(item)
            End If
        End Sub

        Private Sub AddList(ByVal list As ListView, ByVal pageName As String, ByVal ParamArray columns() As String)
            ' The page title and column headers come from resources under the page name; for
            ' example, lstTrack's ID column reads 'GUI.Main.FDeviceView.tabTrack.colID'. Each
            ' column is 150 pixels wide.
            Dim page As New TabPage(CResource.GetResource("GUI.Main.FDeviceView." & pageName)) With {.Name = pageName}
            list.Dock = DockStyle.Fill
            list.View = View.Details
            list.FullRowSelect = True
            For Each column As String In columns
                list.Columns.Add(CResource.GetResource("GUI.Main.FDeviceView." & pageName & ".col" & column), 150)
            Next
            page.Controls.Add(list)
            tabMain.TabPages.Add(page)
        End Sub

#Region "Load, write, export"
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            ' If the first load fails or is cancelled, the window closes instead of showing empty
            ' lists.
            If Not LoadDevice() Then
                Me.Close()
            End If
        End Sub

        ''' <summary>Loads the device (or its local file) and shows its lists.</summary>
        Private Function LoadDevice() As Boolean
            ' The reload flag is True whenever a device is already held, as after the first
            ' successful load.
            Dim control As New CMfpLoadControl(Me.TargetDeviceManagementInfo, m_Plugin.DataFolderPath, Me.LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, Me, Me.TargetDevice IsNot Nothing)
            Dim device As DataObjectV23.CDevice = control.LoadDeviceSetting()
            ' On failure TargetDevice, the management info and the lists keep their previous
            ' contents.
            If device Is Nothing Then Return False
            Me.TargetDevice = device
            Me.TargetDeviceManagementInfo = control.DeviceManagementInfo
            FillLists()
            Return True
        End Function

        ''' <summary>The entries of the data shown: those registered, edited or in error.</summary>
        Private Sub FillLists()
            ' Clearing first keeps a reload or a write from adding rows after the old ones.
            lstAbbr.Items.Clear()
            lstUser.Items.Clear()
            lstTrack.Items.Clear()
            With Me.TargetDevice.DeviceData
                For Each abbr As DataObjectV23.Device.Address.CAbbr In .Address.AbbrCollection
                    ' Tag keeps the CAbbr itself, which txtAbbrName_TextChanged edits. The name
                    ' goes in the first column because that is the item's Text, which the name box
                    ' is compared against.
                    If IsEntry(abbr.EditFlag) Then lstAbbr.Items.Add(New ListViewItem(New String() {abbr.Name, abbr.AbbrNo, abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo}) With {.Tag = abbr})
                Next
                For Each user As DataObjectV23.Device.UserAuth.CUserInfo In .Authentication.UserCollection
                    If IsEntry(user.EditFlag) Then lstUser.Items.Add(New ListViewItem(user.AuthUserSetting.UserName) With {.Tag = user})
                Next
                For Each track As DataObjectV23.Device.UserAuth.CTrackInfo In .Authentication.TrackCollection
                    If IsEntry(track.EditFlag) Then lstTrack.Items.Add(New ListViewItem(New String() {track.TrackSetting.TrackName, track.TrackSetting.TrackID}) With {.Tag = track})
                Next
            End With
        End Sub

        ''' <summary>
        ''' For example, Registered and Modified entries are listed, while NotRegistered and Deleted
        ''' ones are not.
        ''' </summary>
        Private Shared Function IsEntry(ByVal flag As EEditFlag) As Boolean
            Return flag <> EEditFlag.NotRegistered AndAlso flag <> EEditFlag.Deleted
        End Function

        Private Sub lstAbbr_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstAbbr.SelectedIndexChanged
            ' A change of selection can raise this twice, the first time with nothing selected;
            ' that pass disables and clears the box.
            txtAbbrName.Enabled = lstAbbr.SelectedItems.Count = 1
            ' Filling the box raises TextChanged, which returns because the text equals the
            ' item's, so selecting an entry never marks it changed.
            txtAbbrName.Text = If(txtAbbrName.Enabled, lstAbbr.SelectedItems(0).Text, "")
        End Sub

        ''' <summary>A renamed address entry is marked changed, to be written.</summary>
        Private Sub txtAbbrName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAbbrName.TextChanged
            ' Returns when no single item is selected, as when the box is cleared on deselection,
            ' or when the text already matches the item.
            If lstAbbr.SelectedItems.Count <> 1 OrElse lstAbbr.SelectedItems(0).Text = txtAbbrName.Text Then Return
            Dim abbr As DataObjectV23.Device.Address.CAbbr = CType(lstAbbr.SelectedItems(0).Tag, DataObjectV23.Device.Address.CAbbr)
            abbr.Name = txtAbbrName.Text
            ' Keeping the item text equal to the box means a later selection of this item is not
            ' taken as a rename.
            lstAbbr.SelectedItems(0).Text = txtAbbrName.Text
            ' Only Registered becomes Modified; an entry that is already Modified, or has another
            ' flag, keeps its flag. For example, typing 'AB' into a Registered entry sets Modified
            ' on 'A', and 'B' only changes the name.
            If abbr.EditFlag = EEditFlag.Registered Then abbr.EditFlag = EEditFlag.Modified
        End Sub

        Private Sub LoadFromDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad_AcsD.Click, mnuLoadFromDevice.Click
            ' The result is ignored, so a failed reload leaves the window open with its previous
            ' data.
            LoadDevice()
        End Sub

        Private Sub WriteToDevice(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite_AcsD.Click, mnuWriteToDevice.Click
            Dim result As Boolean
            Dim control As New CMfpWriteControl(Me.TargetDeviceManagementInfo, Me.TargetDevice, Me.LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, False, Me)
            Dim device As DataObjectV23.CDevice = control.WriteDeviceSetting(result)
            ' On success the device returned by the write replaces TargetDevice and the lists are
            ' rebuilt from it; on failure the held data and lists stay as they were.
            If result Then
                Me.TargetDevice = device
                FillLists()
            Else
                Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                msg.ShowErrorMsg("Message_WriteError", "")
            End If
        End Sub

        Private Sub Export(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileExport.Click
            ' DefaultExt adds .bin when the user types a file name without an extension.
            Using dialog As New SaveFileDialog With {.Filter = CResource.GetResource("GUI.Main.FDeviceView.ExportFilter"), .DefaultExt = "bin"}
                ' Cancelling the dialog exports nothing.
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                ' Exports the held device and its management info with the plug-in's CryptoKey; a
                ' failure shows the same message as a failed write.
                If Not CLocalFileConctol.ExportToFile(Me.TargetDevice, Me.TargetDeviceManagementInfo, dialog.FileName, m_Plugin.CryptoKey) Then
                    Dim msg As New CMessageBox(m_Plugin.MessageBoxTitle)
                    msg.ShowErrorMsg("Message_WriteError", "")
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Both the Close button and the File menu's close item end here.
        ''' </summary>
        Private Sub CloseView(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel_AcsD.Click, mnuFileClose.Click
            Me.Close()
        End Sub
#End Region

    End Class
End Namespace
