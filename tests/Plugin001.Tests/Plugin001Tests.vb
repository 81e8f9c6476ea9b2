' Drives the plug-in's main window end to end against a device server run in process from a copy
' of device41.xml. Each test builds a plug-in configured like a freshly opened device, opens its
' FDeviceView, and edits through the same pages, dialogs and menus a user would. It then writes
' and opens a second plug-in to read the device back. Modal dialogs are handled by Answering,
' whose timer fills the topmost dialog through a callback and presses its accept button, so the
' flows run unattended. The constructor gives each test instance its own folder and server;
' Dispose closes the opened views, then stops the server and deletes the folder.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main

''' <summary>
''' Plug-in 001 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV41.Tests' device41.xml.
''' </summary>
Public Class Plugin001Tests
    Implements IDisposable

    ''' <summary>
    ''' Open puts this into the management info and TypePassword types it into prompts;
    ''' WrongAdminPasswordIsRefused expects ConfirmAdmin to accept it and refuse any other value.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' The plug-in's key for local files; ImportLocalFile with this key reads back what the
    ''' window's own export wrote, while backups made with "backup-key" need that key instead.
    ''' </summary>
    Private Const CryptoKey As String = "plugin001-tests"
    ''' <summary>
    ''' The "N" format drops the hyphens; one folder per test instance, since xUnit creates a new
    ''' instance for every test.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin001Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Created in the constructor and stopped in Dispose; NewPlugin reads its Port for the host
    ''' address.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every view Open creates is kept here so Dispose can close it, whether or not the test
    ''' passed.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The server is given a copy inside the test folder, so every test starts from the same
        ' shipped file and leaves it untouched.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device41.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' Passes 0 rather than a fixed port; NewPlugin takes the port actually used from
        ' m_Device.Port.
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Views are disposed before the server stops, and the folder goes last, recursively, with
        ' everything written into it.
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CAmrPh10Plugin
        ' Data, log and help folders all point into the test folder, so files the plug-in writes
        ' there, such as saved local files, are removed by Dispose.
        Dim plugin As New CAmrPh10Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin001Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' A function counts as operable if either of the two checks allows it, judged against
            ' the SysObjectId the info holds at this point.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' With no file name the plug-in works against the server; with one, as in
        ' LocalFileSavedAndOpenedAgainGivesTheSameData, it opens that file.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button. (The password is
    ''' set in the management info as a successful ConfirmAdmin leaves it.)
    ''' </summary>
    Private Function Open(ByVal plugin As CAmrPh10Plugin) As FDeviceView
        ' Sets the password directly instead of running ConfirmAdmin, so every test starts from an
        ' already confirmed admin.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Assert.IsType both checks the form's type and casts it, failing if GetDeviceInfoForm
        ' returns any other window.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        ' Showing runs inside Answering so the password prompt of the first load is filled by
        ' TypePassword and accepted.
        Answering(Sub()
                      view.Show()
                      Dim until As Date = Date.Now.AddSeconds(30)
                      ' Busy-pumps messages until the view has loaded its device or 30 seconds
                      ' pass; on timeout the NotNull below fails.
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog))
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Private Shared Sub TypePassword(ByVal dialog As Form, Optional ByVal typed As String = Password)
        ' Every name is tried and missing ones match nothing, so one helper fills the first-load
        ' prompt as well as the key prompt of the import dialogs.
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No", "txtPassword"}
            For Each box As Control In dialog.Controls.Find(name, True)
                box.Text = typed
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the modal dialog on top (the last one opened): answer(form)
    ''' fills it in, then its default button is pressed. Returns the names of the dialogs answered.
    ''' </summary>
    Private Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        ' Dialog names in the order they were answered; tests compare this list exactly, so an
        ' unexpected dialog fails them.
        Dim asked As New List(Of String)
        ' Forms whose accept click is still running, nested dialog included, so the timer never
        ' presses the same dialog twice.
        Dim pressing As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread only while a message loop runs, that is,
        ' inside a modal dialog's loop or a DoEvents call.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Application.OpenForms lists forms in the order they were
                                   ' opened, so the last match is the newest modal dialog.
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   ' Dialogs without an accept button, or disabled ones such as
                                   ' the owner of an open nested modal, are left alone.
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       asked.Add(form.Name)
                                       ' The callback runs before the press, so it sees and fills
                                       ' the dialog while still open; callbacks tell dialogs apart
                                       ' by Name.
                                       If answer IsNot Nothing Then answer(form)
                                       ' Pressed from the message loop, so that a dialog it opens is answered too.
                                       form.BeginInvoke(New Action(Sub()
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       ' Reached only after the click and any dialog it
                                                                       ' opened have returned.
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Stopped and disposed in Finally, so a failing action leaves no timer ticking into
            ' the next steps.
            timer.Stop()
            timer.Dispose()
        End Try
        Return asked
    End Function

    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        ' Keeps only entries flagged Registered, in collection order; ToList evaluates at once, so
        ' later edits to the collection don't change the result.
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Assert.Single fails on zero or several controls of that name, anywhere in the tree,
        ' before the type is checked.
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Private Shared Function ShowFunction(ByVal view As FDeviceView, ByVal nodeType As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal viewName As String) As Form
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' nodeType.Equals(n.Tag) compares the boxed enum value and returns False for nodes whose
        ' Tag is Nothing, where n.Tag.Equals would throw.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        ' Lets the queued messages of the selection run before the page is looked for among the
        ' MDI children.
        Application.DoEvents()
        ' Exactly one MDI child must have that type name, so a page shown twice fails as well as a
        ' missing one.
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Depth-first, each node before its children, covering the whole tree at any depth.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookWithItsAddressesUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' The expected names are the data in device41.xml as the server serves it.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Only users of type "User" are compared; entries of any other type are left out.
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Equal({"Office", "Lab"}, view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))

        Dim abbrView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Rows with an empty name column are free numbers, so only filled entries are compared.
        Dim rows = Find(Of ListView)(abbrView, "lstDial").Items.Cast(Of ListViewItem).Where(Function(i) i.SubItems(2).Text <> "")
        Assert.Equal({"Sales", "Support", "Accounts"}, rows.Select(Function(i) i.SubItems(2).Text))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, rows.Select(Function(i) i.SubItems(4).Text))
    End Sub

    <Fact>
    Public Sub AddressBookRootPageOpens()
        Dim view As FDeviceView = Open(NewPlugin())

        Assert.True(ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressRootType, "MfpAddressInfo").Visible)
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CAmrPh10Plugin = NewPlugin()
        Dim confirmed As Boolean = True
        ' A refused password doesn't block a later correct try on the same plug-in; any message
        ' box shown on the way is accepted.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstDial")
        ' Clears the selection first so Edit acts on exactly the second row, "Support".
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        ' Only FSingleEdit gets a name; any other dialog would be accepted unchanged and also make
        ' the list comparison fail.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) If dialog.Name = "FSingleEdit" Then Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' Column 0 marks the row's pending change: "Update" for an edited entry, "Add" for a new
        ' one.
        Assert.Equal("Update", list.Items(1).SubItems(0).Text)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A new plug-in and view load from the server again, so the assertion sees what was
        ' written rather than the window's state.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
        ' The device uses card authentication with a card type other than the copied user's.
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The pasted user's card data is cleared because the card types differ, while the next
        ' assertion checks that the clipboard user keeps all three values.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub FreeSpeedDialsSendModeOffersNoFaxOnADeviceWithoutFax()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' A free number (the stand-in holds 1 to 3, its model no fax) first asks its send mode, then the editor shows that mode's page.
        Dim list As ListView = Find(Of ListView)(abbrView, "lstDial")
        list.SelectedItems.Clear()
        ' Index 3 is the fourth number, the first one free.
        list.Items(3).Selected = True
        Dim offered As New List(Of String)
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      ' Records which send modes are enabled before e-mail
                                                                      ' is chosen; only e-mail is expected, so fax must be
                                                                      ' disabled.
                                                                      offered.AddRange(From name In {"rdoEmail_Acs", "rdoFax_Acs"} Where Find(Of RadioButton)(dialog, name).Enabled)
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      Assert.Single(dialog.Controls.Find("txtAddress", True)).Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Assert.Equal({"rdoEmail_Acs"}, offered)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' Index 3 is the entry just added, fourth after the three already held.
        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CAmrPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' Exports the loaded device and its management info with the plug-in's key; SaveLocalFile
        ' then re-saves that file.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' saved.dat was written into the test folder, which is also the data folder NewPlugin
        ' sets, so local-file mode finds it there.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        ' User names must match in order between the server load and the file load.
        Assert.Equal(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName),
                     opened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub DeviceWhoseAccessPermissionListIsUnsetIsExported()
        Dim plugin As CAmrPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        ' Cleared after the view loaded; export must still succeed and the file must still import.
        plugin.TargetDeviceManagementInfo.AccessPermissionList = Nothing
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))
        Assert.NotNull(MainControl.CLocalFileConctol.ImportLocalFile(exported, CryptoKey))
    End Sub

    ''' <summary>Types the path into a file dialog (Mono's: a form whose file name is its editable combo box).</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        For Each box As ComboBox In Combos(dialog)
            ' Only editable combo boxes take the path; drop-down lists, such as a file-type
            ' filter, are skipped.
            If box.DropDownStyle = ComboBoxStyle.DropDown Then box.Text = fileName
        Next
    End Sub

    Private Shared Function Combos(ByVal parent As Control) As IEnumerable(Of ComboBox)
        ' Each container's own combo boxes come first, then those of its nested controls, at any
        ' depth.
        Return parent.Controls.OfType(Of ComboBox)().Concat(parent.Controls.Cast(Of Control).SelectMany(Function(c) Combos(c)))
    End Function

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Private Shared Sub ClickMenu(ByVal view As FDeviceView, ByVal name As String)
        ' Declared first and assigned after, so the lambda can call itself through the captured
        ' variable to walk submenus at any depth.
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        ' The parent item must be enabled too, as a user could not reach the item otherwise.
        Assert.True(item.Enabled AndAlso item.OwnerItem.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

    <Fact>
    Public Sub AddressBookExportedToABackupFileIsImportedWithItsKeyAndRefusedWithAnother()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' The backup differs from the device only in the first entry's name, so the checks below
        ' show whether an import was applied.
        view.TargetDevice.DeviceDataB02.Address.AbbrCollection(0).Name = "Imported"
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, view.TargetDeviceManagementInfo, backup, "backup-key"))
        view.TargetDevice.DeviceDataB02.Address.AbbrCollection(0).Name = "Sales"
        ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")

        ' The same callback meets both the file dialog and the key prompt; each helper changes
        ' nothing on dialogs lacking its controls.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"), Sub(dialog)
                                                                  TypeFileName(dialog, backup)
                                                                  TypePassword(dialog, "wrong-key")
                                                              End Sub)
        ' With the wrong key the import is refused and the name stays "Sales".
        Assert.Equal("Sales", view.TargetDevice.DeviceData.Address.AbbrCollection(0).Name)

        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"), Sub(dialog)
                                                                  TypeFileName(dialog, backup)
                                                                  TypePassword(dialog, "backup-key")
                                                              End Sub)
        Assert.Equal("Imported", view.TargetDevice.DeviceData.Address.AbbrCollection(0).Name)
    End Sub

    <Fact>
    Public Sub AddressBookExportedFromTheWindowIsABackupFileOfItsEntries()
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim exported As String = Path.Combine(m_Folder, "address.bin")

        ' The exported file must open with the plug-in's own key.
        Answering(Sub() ClickMenu(view, "MenuItem_0_4_0"), Sub(dialog) TypeFileName(dialog, exported))
        Dim backup As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice = MainControl.CLocalFileConctol.ImportLocalFile(exported, CryptoKey)
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(backup.DeviceDataB02.Address.AbbrCollection))
    End Sub

    ''' <summary>File > Restore auth settings on the window's users page: the backup file, its key, then the wizard; the text of its last page.</summary>
    Private Function RestoreAuthSettings(ByVal view As FDeviceView, ByVal backup As String) As String
        ' The users page is shown first, since the restore menu acts on it.
        ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim result As String = Nothing
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_6"), Sub(dialog)
                                                                                            TypeFileName(dialog, backup)
                                                                                            TypePassword(dialog, "backup-key")
                                                                                            ' The callback runs on every dialog answered, so
                                                                                            ' result ends up holding the text of the last one
                                                                                            ' showing this label.
                                                                                            For Each label As Control In dialog.Controls.Find("lblResult_No", True)
                                                                                                result = label.Text
                                                                                            Next
                                                                                        End Sub)
        Assert.Contains("AuthRestoreWizard", asked)
        Return result
    End Function

    <Fact>
    Public Sub AuthSettingsOfABackupFileAreWrittenBackByTheAuthRestoreWizard()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' The backup is taken before any change, with users alice and bob.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, view.TargetDeviceManagementInfo, backup, "backup-key"))
        ' Another window on the device, opened before the first one changes it.
        Dim other As FDeviceView = Open(NewPlugin())

        ' The user renames bob and writes it.
        Dim userView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim list As ListView = Find(Of ListView)(userView, "lstUser")
        list.SelectedItems.Clear()
        ' Picks bob's row by the name in column 1, whatever its position.
        list.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "bob").Selected = True
        Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(), Sub(dialog) If dialog.Name = "FEdit" Then Find(Of TextBox)(dialog, "txtUserName").Text = "robert")
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Dim userNames As Func(Of FDeviceView, IEnumerable(Of String)) = Function(v) v.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName).ToList()
        Assert.Equal({"alice", "robert"}, userNames(Open(NewPlugin())))
        ' The other window read the device before that change: its restore is refused and leaves the device as it is.
        Assert.Equal(Library.CResource.GetResource("Message_WriteError", "", ""), RestoreAuthSettings(other, backup))
        Assert.Equal({"alice", "robert"}, userNames(Open(NewPlugin())))

        ' The window that made it restores the backup: its users are written again, and twice in a row.
        Assert.Equal("The auth settings were restored.", RestoreAuthSettings(view, backup))
        Assert.Equal({"alice", "bob"}, userNames(Open(NewPlugin())))
        ' A second restore right after the first must succeed as well.
        Assert.Equal("The auth settings were restored.", RestoreAuthSettings(view, backup))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnThePageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first free key (the stand-in holds keys 1 and 2): its mouse-up turns
        ' the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' Keys 1 and 2 are held and the third row is empty.
        Assert.Equal({"Scan to sales", "Scan to share", ""}, keys.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        keys.Items(2).Selected = True
        ' ListView has no public way to raise MouseUp, so the protected OnMouseUp is called
        ' through reflection with a left-button single click at 4,4.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then its editor, where the user names it and
        ' types the address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box sits inside the e-mail user
                                                                      ' control, so it is looked up within that control.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Assert.Equal("Add", keys.Items(2).SubItems(0).Text)
        ' The SMB key is renamed in its editor.
        keys.SelectedItems.Clear()
        keys.Items(1).Selected = True
        ' An existing key opens its editor without the mode dialog, so every dialog reaching this
        ' callback must have a txtName box.
        Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(), Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Scan to archive")
        Assert.Equal("Update", keys.Items(1).SubItems(0).Text)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim keysRead As CProgramKeyCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramKeyCollection
        ' Indexes are zero-based: 1 is the renamed second key, 2 the new third one.
        Assert.Equal("Scan to archive", keysRead(1).Name)
        Dim key As CProgramKey = keysRead(2)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub TextEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        ' As loaded, no page is marked edited (a marked node is bold).
        Assert.DoesNotContain(Flatten(Find(Of TreeView)(view, "tvwFunction").Nodes), Function(n) n.NodeFont.Bold)
        Dim textView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTextType, "MfpTextSetting")
        Dim texts As ListView = Find(Of ListView)(textView, "lstTitle")
        texts.SelectedItems.Clear()
        texts.Items(0).Selected = True
        Assert.Equal({"FContentEdit"}, Answering(Sub() Find(Of Button)(textView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "The scan is attached."))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' The text page's contents are stored in the scan settings, read back here after a fresh
        ' load.
        Dim scan = Open(NewPlugin()).TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
        Assert.Equal("The scan is attached.", scan.ContentSettingList(0).Content)
    End Sub

    <Fact>
    Public Sub PageNameEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pageView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPageName, "MfpPageNameSetting")
        Dim pages As ListView = Find(Of ListView)(pageView, "lstTitle")
        pages.SelectedItems.Clear()
        pages.Items(0).Selected = True
        Assert.Equal({"FPageNameEdit"}, Answering(Sub() Find(Of Button)(pageView, "btnEdit_AcsD").PerformClick(),
                                                  Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtPageName").Text = "Scans"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim names = Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList
        Assert.Equal("Scans", names(0).Name)
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnTheirPageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim prefixView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim rows As ListView = Find(Of ListView)(prefixView, "lstData")
        rows.SelectedItems.Clear()
        rows.Items(0).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(prefixView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim scan = Open(NewPlugin()).TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
        ' Both lists are read at index 0, the single row edited.
        Assert.Equal({"9", "*"}, {scan.PrefixSettingList(0).Prefix, scan.SuffixSettingList(0).Suffix})
    End Sub

    <Fact>
    Public Sub AuthServerEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim serverView As Form = ShowFunction(view, CAmrPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType, "MfpServerSetting")
        Dim rows As ListView = Find(Of ListView)(serverView, "lstTitle")
        rows.SelectedItems.Clear()
        rows.Items(0).Selected = True
        Assert.Equal({"FEditLDAP"}, Answering(Sub() Find(Of Button)(serverView, "btnEdit_AcsD").PerformClick(),
                                              Sub(dialog)
                                                  Find(Of TextBox)(dialog, "txtServerName").Text = "ldap2"
                                                  Find(Of TextBox)(dialog, "txtServerAddress").Text = "ldap2.psa.test"
                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' The first server in the list is the row that was edited.
        Dim server = Open(NewPlugin()).TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(0)
        Assert.Equal({"ldap2", "ldap2.psa.test"}, {server.ServerName, server.LdapServerInfo.ServerAddress})
    End Sub

End Class
