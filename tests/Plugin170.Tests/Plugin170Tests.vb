' Drives the plug-in's main class the way the host program does and checks what reaches the
' device. Each test builds a plug-in with NewPlugin and opens its window with Open against an
' OpenApiDevice.DeviceServer running in process. It then works the window's pages and dialogs and
' verifies the result by opening a second window on the same server. Answering lets a WinForms
' timer fill in each modal dialog that an action opens and press its default button. The temporary
' folder, the running server and the opened windows belong to the instance; xUnit makes one
' instance per test, so the constructor and Dispose set them up and tear them down around each
' test.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Main

''' <summary>
''' Plug-in 170 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV62.Tests' device-v62.xml.
''' </summary>
Public Class Plugin170Tests
    Implements IDisposable

    ''' <summary>
    ''' Typed into the admin password boxes and set as the management info's admin password;
    ''' WrongAdminPasswordIsRefused shows ConfirmAdmin accepting it, which Open and every later test
    ''' rely on.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' Serves as the plug-in's own key and as the key of the files exported here; ImportLocalFile
    ''' reads a window's export with it and returns Nothing for "wrong".
    ''' </summary>
    Private Const CryptoKey As String = "plugin170-tests"
    ''' <summary>
    ''' A GUID in "N" format (32 hex digits, no hyphens) gives every test instance its own folder,
    ''' so device.xml, exports and templates never carry over between tests; Dispose deletes it with
    ''' everything in it.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin170Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>The plug-ins' data folder where the program has it (Systemdata\Data in the user's data folder).</summary>
    Private ReadOnly m_DataFolder As String = Path.Combine(m_Folder, "Systemdata", "Data")
    ''' <summary>
    ''' Replaced whenever the server is restarted; NewPlugin reads its Port, so plug-ins made after
    ''' a restart reach the new server, and plug-ins made earlier keep the old address.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every window a test opens, kept so Dispose can release them all; Open adds to it, and so
    ''' does WrongAdminPasswordIsRefused for the window it opens directly.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    ''' <summary>
    ''' The order matters: the folders and template must exist before a window is opened, and the
    ''' server must run before NewPlugin can read its port.
    ''' </summary>
    Public Sub New()
        ' CreateDirectory also creates the missing parents, so m_Folder and Systemdata exist after
        ' this call.
        Directory.CreateDirectory(m_DataFolder)
        ' The setting templates as the program's first start leaves them in the user's data folder.
        Directory.CreateDirectory(Path.Combine(m_Folder, "Systemdata", "Template"))
        ' File.Copy without overwrite would throw on an existing target; the GUID folder is new,
        ' so the target never exists yet.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template.xml"), Path.Combine(m_Folder, "Systemdata", "Template", "Template.xml"))
        ' Nothing leaves the file's KeyMode as it stands.
        StartDevice(Nothing)
    End Sub

    ''' <summary>
    ''' (Re)starts the stand-in device with device-v62.xml, its users with account tracks (the file
    ''' has users only, track mode None), and the key mode given.
    ''' </summary>
    Private Sub StartDevice(ByVal keyMode As String)
        ' The base file is reloaded from the test output folder on every call, so a restart
        ' through this method drops any edit made to device.xml in m_Folder.
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v62.xml"))
        ' local-name() matches TrackType whatever namespace it has; SelectSingleNode returns
        ' Nothing when the node is absent, and the InnerText assignment would then throw, so the
        ' file must contain this node and, for a key mode, a KeyMode node.
        data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "OnWithUserAuthentication"
        If keyMode IsNot Nothing Then data.SelectSingleNode("//*[local-name()='KeyMode']").InnerText = keyMode
        data.Save(Path.Combine(m_Folder, "device.xml"))
        ' On the first call m_Device is still Nothing; on later calls the old server is stopped
        ' before a new one is created over the rewritten file.
        If m_Device IsNot Nothing Then m_Device.Stop()
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' The port the server ends up on is read back through m_Device.Port, never assumed.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Windows are released first, then the server is stopped, then the folder with device.xml,
    ''' exports and the data folder is removed recursively.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CPelmeDor
        ' DataFolderPath is given with a trailing separator, while the log and help folders are
        ' simply the test folder.
        Dim plugin As New CPelmeDor With {.DataFolderPath = m_DataFolder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin170Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' OrElse asks CanOperateFunction only when CanOperateFunctionEx says False, so a
            ' function counts as operable if either check allows it for the info's SysObjectId.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' With a file name the info describes a local file rather than the live device;
        ' LocalFileSavedAndOpenedAgainGivesTheSameData passes the bare name of a file it saved
        ' into the data folder.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        ' Assigned only after the lists are filled and the local-file fields set, so the plug-in
        ' sees the complete info.
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button. (The password is
    ''' set in the management info as a successful ConfirmAdmin leaves it.)
    ''' </summary>
    Private Function Open(ByVal plugin As CPelmeDor) As FDeviceView
        ' Must be set before GetDeviceInfoForm; WrongAdminPasswordIsRefused leaves it unset, so
        ' that window's first load asks instead.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Assert.IsType needs the exact type, so a derived or other form fails the test here.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Recorded at once so Dispose releases the window even if the load below fails.
        m_Views.Add(view)
        ' The answer callback is TypePassword for every dialog; boxes it does not find are simply
        ' skipped, so other dialogs are pressed unchanged.
        Answering(Sub()
                      view.Show()
                      ' The load runs on this thread's message loop, so the loop pumps messages
                      ' with DoEvents; when 30 seconds pass without a device, the loop ends and
                      ' the NotNull below fails the test rather than hanging.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog))
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Private Shared Sub TypePassword(ByVal dialog As Form, Optional ByVal typed As String = Password)
        ' Both the entry and the confirm box get the same text; Controls.Find searches all
        ' descendants, and a dialog with neither box is left as it is.
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No"}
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
        ' One name per press, so a dialog pressed several times, such as a wizard page by page,
        ' appears that many times.
        Dim asked As New List(Of String)
        ' Dialogs whose accept button is being clicked; the click can run a nested modal loop in
        ' which the timer keeps ticking, and leaving them out lets the next tick reach the dialog
        ' opened on top instead of pressing the same one again.
        Dim pressing As New HashSet(Of Form)
        ' Only the dialogs that the action opens are answered: a tick before its dialog shows finds the one already open.
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        ' A Tick event on this thread means the handler runs from the message loop, including the
        ' modal loops of the dialogs themselves; it checks every 100 ms.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' LastOrDefault over OpenForms takes the most recently opened
                                   ' form that is modal, visible, new since the snapshot and not
                                   ' being pressed.
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f) AndAlso Not before.Contains(f))
                                   ' A dialog with no AcceptButton is never answered, and a
                                   ' disabled one, such as an owner while its child dialog is up,
                                   ' waits until it is enabled again.
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       asked.Add(form.Name)
                                       ' The callback fills the dialog before the press; it runs
                                       ' for every press, so it must check the dialog's name when
                                       ' only one dialog needs input.
                                       If answer IsNot Nothing Then answer(form)
                                       ' Pressed from the message loop, so that a dialog it opens is answered too.
                                       form.BeginInvoke(New Action(Sub()
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        ' The timer starts before the action because the action itself usually shows the first
        ' modal dialog and blocks until it closes.
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return asked
    End Function

    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        ' Only entries flagged Registered are kept, in collection order, so the sequence
        ' comparisons in the tests also check order.
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Fails unless exactly one descendant has the name and it is exactly of type T.
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Private Shared Function ShowFunction(ByVal view As FDeviceView, ByVal nodeType As CPelmeDorTypes.FunctionTreeNodeType, ByVal viewName As String) As Form
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' Equals on the boxed node type is False for any Tag of another type or Nothing, so Single
        ' finds exactly the node of that type or fails.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        ' DoEvents lets the selection handler create the page before the MDI children are
        ' searched.
        Application.DoEvents()
        ' The page is matched by its type's name and must be the only such child.
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Pre-order walk: each node comes before its children, depth first.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookWithItsAddressesUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' Sequence equality: exactly these three registered entries, in this order.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Only users of type "User" are compared, so other user types on the device do not affect
        ' the result.
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        ' Contains rather than Equal: other tracks may exist besides this one.
        Assert.Contains("Office", view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))

        Dim abbrView As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Column 2 of the first three rows holds the entry names and column 4 their e-mail
        ' addresses.
        Assert.Equal({"Sales", "Support", "Accounts"}, Find(Of ListView)(abbrView, "lstDial").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, Find(Of ListView)(abbrView, "lstDial").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(4).Text))
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' No window or server is used here: a card user of one card type is pasted onto a device
        ' set to another.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' Single requires exactly one pasteable user. If the result were the clipboard's own
        ' object, its AuthData could not be both "" here and the card data in the next assert, so
        ' the paste works on a separate user.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        Assert.Equal("", pasted.UserAuthData.AuthData)
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub TracksPageOpens()
        Dim view As FDeviceView = Open(NewPlugin())

        ' Passes only when the tracks page exists as an MDI child and is shown.
        Assert.True(ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting").Visible)
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CPelmeDor = NewPlugin()
        ' Starts as True, so the False assert proves the wrong password actually returned False.
        Dim confirmed As Boolean = True
        ' ConfirmAdmin runs under Answering because any message it shows is modal and would
        ' otherwise block the test.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)

        ' The window's first load asks for the password too: a wrong one leaves it closed, empty.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        Dim asked As List(Of String) = Answering(Sub()
                                                     view.Show()
                                                     Dim until As Date = Date.Now.AddSeconds(30)
                                                     ' Here the wait ends when the window hides itself
                                                     ' after refusing the password, or after 30 seconds.
                                                     Do While view.Visible AndAlso Date.Now < until
                                                         Application.DoEvents()
                                                     Loop
                                                 End Sub, Sub(dialog) TypePassword(dialog, "wrong"))
        ' NotEmpty proves a password dialog was answered rather than the load being skipped.
        Assert.NotEmpty(asked)
        Assert.False(view.Visible)
        Assert.Null(view.TargetDevice)
    End Sub

    <Fact>
    Public Sub EntryEditedAndEntryDeletedInTheWindowAreWrittenAndOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstDial")
        ' Clearing first makes row 1 the only selection, so the edit applies to Support alone.
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        ' Only FSingleEdit is renamed; any other dialog would be pressed as it is and would also
        ' show up in the expected list.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) If dialog.Name = "FSingleEdit" Then Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' Column 0 shows each row's state: the edited row becomes "Update" while its neighbours
        ' stay "Registered".
        Assert.Equal({"Registered", "Update", "Registered"}, list.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(0).Text))
        list.SelectedItems.Clear()
        ' Row 2 (Accounts) is deleted, and the write then sends both changes; the reopened window
        ' shows {"Sales", "Service desk"}.
        list.Items(2).Selected = True
        Answering(Sub() Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick())
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub DeletingTheFaxForwardingTargetGivenWithLeadingZerosEndsTheForwarding()
        Dim view As FDeviceView = Open(NewPlugin())
        ' The forwarding is set only in the window's data, never written; the expected result
        ' requires "003" to refer to the third entry, which is the one deleted below.
        With view.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
            .Condition = "Always"
            .Kind = "Abbr"
            .TargetNo = "003"
        End With
        Dim abbrView As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstDial")
        list.SelectedItems.Clear()
        list.Items(2).Selected = True
        Answering(Sub() Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick())

        Assert.Equal({"Sales", "Support"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Deleting the forwarding target clears its number and turns the forwarding condition to
        ' "None"; the leading zeros in "003" must still match the deleted entry for this to
        ' happen.
        Assert.Equal("", view.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.TargetNo)
        Assert.Equal("None", view.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.Forwarding.Condition)
    End Sub

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Private Shared Sub ClickMenu(ByVal view As FDeviceView, ByVal name As String)
        ' Declared as Nothing first so the lambda can call itself for the drop-down items.
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        ' Pre-order over all menu levels, so a nested item such as MenuItem_0_3_0 is found from
        ' the top items.
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        ' A disabled item would do nothing when clicked, so the test fails here with the item's
        ' name instead.
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CPelmeDor = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' Set so the export carries a firmware version; the next assert shows ExportToFile leaves
        ' the management info's value untouched.
        plugin.TargetDeviceManagementInfo.FWVersion = "1.00"
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))
        ' The window's device keeps its firmware version.
        Assert.Equal("1.00", plugin.TargetDeviceManagementInfo.FWVersion)

        ' The exported file is read with its key and saved into the data folder under the same
        ' key.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_DataFolder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_DataFolder, "other.dat"), CryptoKey))
        ' NewPlugin with the saved name opens the saved file; its entries and the order of its
        ' user names must match the live window's.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName),
                     opened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    ''' <summary>Answers a file dialog (Mono's: the file name box is its editable combo box) with a path.</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        ' Every editable drop-down combo gets the path; dialogs with none, such as the key dialog,
        ' are left as they are, so one callback can serve the whole chain.
        For Each box As ComboBox In Flatten(dialog).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            box.Text = fileName
        Next
    End Sub

    Private Shared Function Flatten(ByVal parent As Control) As IEnumerable(Of Control)
        ' Same pre-order walk as the tree overload, over the controls under parent.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    <Fact>
    Public Sub AddressBookImportedFromABackupFileWithItsKeyAndRefusedWithAWrongKey()
        Dim plugin As CPelmeDor = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' The backup is encrypted with "backup-key", which differs from the plug-in's key, so the
        ' import must ask for it.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, backup, "backup-key"))
        Dim abbrView As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Find(Of ListView)(abbrView, "lstDial").SelectedItems.Clear()
        ' Row 1 is renamed but never written, so the window's data differs from the backup when
        ' the import runs.
        Find(Of ListView)(abbrView, "lstDial").Items(1).Selected = True
        Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(), Sub(dialog) If dialog.Name = "FSingleEdit" Then Find(Of TextBox)(dialog, "txtName").Text = "Service desk")

        ' A wrong key: the file is not read, the window keeps its data.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                                                 Sub(dialog)
                                                     TypeFileName(dialog, backup)
                                                     If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "wrong"
                                                 End Sub)
        Assert.Contains("FInputCryptoKey", asked)
        ' The unwritten rename survives, so the refused import changed nothing.
        Assert.Contains("Service desk", view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Select(Function(a) a.Name))

        ' Its key: the address book of the file is the window's again.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                  Sub(dialog)
                      TypeFileName(dialog, backup)
                      If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                  End Sub)
        ' IsEntry instead of Registered: after the import the three names of the backup are the
        ' window's again, and the rename is gone.
        Assert.Equal({"Sales", "Support", "Accounts"}, view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.IsEntry).Select(Function(a) a.Name))
    End Sub

    <Fact>
    Public Sub AddressBookExportedFromTheWindowsMenuIsAFileThatReadsBackWithThePluginsKey()
        Dim view As FDeviceView = Open(NewPlugin())
        ' The address page must be showing for the export menu item to act on the address book.
        ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim exported As String = Path.Combine(m_Folder, "export.bin")
        Answering(Sub() ClickMenu(view, "MenuItem_0_4_0"), Sub(dialog) TypeFileName(dialog, exported))

        ' The export reads back through the device's DeviceDataB02 data with the plug-in's key.
        Dim device As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice = MainControl.CLocalFileConctol.ImportLocalFile(exported, CryptoKey)
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(device.DeviceDataB02.Address.AbbrCollection))
        Assert.Null(MainControl.CLocalFileConctol.ImportLocalFile(exported, "wrong"))
    End Sub

    <Fact>
    Public Sub ExportMenuReachesTheBulkExportOnTheAddressRoot()
        ' The address root offers only Export > All, so Export itself must be on.
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressRootType, "MfpAddressInfo")
        ' The first top menu item is taken as the File menu.
        Dim fileMenu As ToolStripMenuItem = view.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).First()
        Assert.True(Assert.Single(fileMenu.DropDownItems.OfType(Of ToolStripMenuItem), Function(i) i.Name = "MenuItem_0_4").Enabled)
    End Sub

    <Fact>
    Public Sub AuthSettingsOfABackupFileAreRestoredToTheDeviceThroughTheWizard()
        Dim plugin As CPelmeDor = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' Backed up with the plug-in's key, before any change, so each restore returns the device
        ' to this state.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, backup, CryptoKey))

        ' File > Restore auth settings on the users page: the file, its key, then the wizard's confirm and result pages.
        ' The restore turns the device's auth off, deletes its users and tracks, then writes those of the file.
        Dim restore As Func(Of String) = Function()
                                             ' The restore menu item works from the users page, so
                                             ' it is shown again before each run.
                                             ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
                                             Dim results As New List(Of String)
                                             Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                                                      Sub(dialog)
                                                                                          TypeFileName(dialog, backup)
                                                                                          If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = CryptoKey
                                                                                          ' The result label is read from every dialog
                                                                                          ' answered, so results collects it wherever it
                                                                                          ' appears.
                                                                                          results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))
                                                                                      End Sub)
                                             ' Dialogs before the key dialog (the file dialog) are
                                             ' skipped; from it on there must be exactly the key
                                             ' dialog and two wizard pages.
                                             Assert.Equal({"FInputCryptoKey", "AuthRestoreWizard", "AuthRestoreWizard"}, asked.Skip(asked.IndexOf("FInputCryptoKey")))
                                             ' Exactly one answered dialog carries the result
                                             ' label, and its text must differ from the
                                             ' write-error message.
                                             Return Assert.Single(results)
                                         End Function
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), restore())

        ' Then the user renames bob, writes it, and restores the backup again in the same window.
        Dim userView As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim list As ListView = Find(Of ListView)(userView, "lstUser")
        list.SelectedItems.Clear()
        ' The row is found by its "bob" text in any column, not by position.
        list.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = "bob")).Selected = True
        Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(), Sub(dialog) If dialog.Name = "FEdit" Then Find(Of TextBox)(dialog, "txtUserName").Text = "robert")
        ' The rename to robert is written to the device before the second restore.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), restore())

        Dim restored As FDeviceView = Open(NewPlugin())
        ' After the second restore, bob is back and robert is gone, so the restore replaced the
        ' written users rather than adding to them.
        Assert.Equal({"alice", "bob"}, restored.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        ' Only registered tracks are compared, in order: the backup's Office and Lab.
        Assert.Equal({"Office", "Lab"}, restored.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    ''' <summary>
    ''' Runs the change-auth-mode wizard from the auth root's menu item, choosing the mode on its
    ''' first page; a message on the way (a refusal) is answered, then the wizard is cancelled.
    ''' Returns the names of the dialogs answered.
    ''' </summary>
    Private Function ChangeAuthMode(ByVal view As FDeviceView, ByVal mode As CAuthSetting.EAuthModeSimple_MideVan) As List(Of String)
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' The wizard's menu item acts on the auth root, so that node is selected first.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) CPelmeDorTypes.FunctionTreeNodeType.AuthRootType.Equals(n.Tag))
        Application.DoEvents()
        ' Captured by the callback: once any dialog other than the wizard is answered, the wizard
        ' is cancelled from then on.
        Dim refused As Boolean = False
        ' With an allowed mode, this returns {"FWizardMain", "FWizardMain"}; a refusal returns
        ' three names, the second being the message.
        Return Answering(Sub() ClickMenu(view, "MenuItem_0_7"),
                         Sub(dialog)
                             If dialog.Name <> "FWizardMain" Then
                                 refused = True
                             ElseIf refused Then
                                 ' Making the cancel button the default means the next press
                                 ' cancels the wizard instead of going on.
                                 dialog.AcceptButton = dialog.CancelButton
                             Else
                                 For Each item As ListViewItem In Flatten(dialog).OfType(Of ListView).Where(Function(l) l.Name = "lstAuthTemplate").SelectMany(Function(l) l.Items.Cast(Of ListViewItem))
                                     ' Each template item is selected only when its Tag equals the
                                     ' mode, so exactly the requested mode is chosen.
                                     item.Selected = mode.Equals(item.Tag)
                                 Next
                             End If
                         End Sub)
    End Function

    <Fact>
    Public Sub ChangeAuthModeWizardWritesTheNewMode()
        Dim view As FDeviceView = Open(NewPlugin())
        Assert.Equal({"FWizardMain", "FWizardMain"}, ChangeAuthMode(view, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer))

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer, reopened.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        ' Choosing the mode with server authentication also makes "Server" the default auth type
        ' on the device.
        Assert.Equal("Server", reopened.TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType)
    End Sub

    <Fact>
    Public Sub ChangeAuthModeWizardRefusesAModeTheVendorKeyModeBars()
        ' The server is restarted from the base file with the key mode changed; this window and
        ' the reopened one both talk to the new server.
        StartDevice("VendorKM")
        Dim view As FDeviceView = Open(NewPlugin())
        Dim asked As List(Of String) = ChangeAuthMode(view, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
        Assert.Equal(3, asked.Count)
        ' Refusal: the second dialog answered is a message, not a wizard page.
        Assert.NotEqual("FWizardMain", asked(1))

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The mode is unchanged after the cancelled wizard.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, reopened.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
    End Sub

    <Fact>
    Public Sub WeeklyTimerEditedInItsPageIsWrittenAndOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AdminWeeklySettingType, "MfpWeeklyTimerSetting")
        Find(Of CheckBox)(page.Controls.Find("ctlWeeklyTimerEnable", True)(0), "chkData_Acs").Checked = True
        Dim saturday As Control = page.Controls.Find("ctlWeeklyTimerSat", True)(0)
        Find(Of CheckBox)(saturday, "chkData_Acs").Checked = True
        ' Its hour typed twice in the box, the first taken as the box takes it when it is left (Mono's box
        ' keeps that value, its text shows the second).
        Dim hour As NumericUpDown = Find(Of NumericUpDown)(saturday, "numOnHour")
        hour.Text = "23"
        ' ValidateEditText is non-public and reached through reflection; it commits "23" as the
        ' box's value before its text is changed to "9".
        GetType(NumericUpDown).GetMethod("ValidateEditText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(hour, Nothing)
        hour.Text = "9"
        ' The write must take the hour the box shows, 9, and not the committed 23, as the assert
        ' on the reopened device expects.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Assert.True(.IsEnable)
            Assert.True(.WeeklyTimerSettingList.GetItemByWeek("Sat").IsEnable)
            Assert.Equal("9", .WeeklyTimerSettingList.GetItemByWeek("Sat").OnTime.Hour)
            ' Sunday was never touched, so it stays off.
            Assert.False(.WeeklyTimerSettingList.GetItemByWeek("Sun").IsEnable)
        End With
    End Sub

    <Fact>
    Public Sub WeeklyTimerTemplateAppliedOnThePageIsWritten()
        ' A template made on one window through the page's add button (Saturday on from 9, Monday off), not written.
        Dim page As Form = ShowFunction(Open(NewPlugin()), CPelmeDorTypes.FunctionTreeNodeType.AdminWeeklySettingType, "MfpWeeklyTimerSetting")
        Find(Of CheckBox)(page.Controls.Find("ctlWeeklyTimerEnable", True)(0), "chkData_Acs").Checked = True
        Dim saturday As Control = page.Controls.Find("ctlWeeklyTimerSat", True)(0)
        Find(Of CheckBox)(saturday, "chkData_Acs").Checked = True
        Find(Of NumericUpDown)(saturday, "numOnHour").Value = 9
        Find(Of CheckBox)(page.Controls.Find("ctlWeeklyTimerMon", True)(0), "chkData_Acs").Checked = False
        ' The template button's name is used as it stands.
        Assert.Equal({"FNameSetting"}, Answering(Sub() Find(Of Button)(page, "bntAddTemplate_Acs").PerformClick(),
                                                 Sub(dialog) Find(Of TextBox)(dialog, "txtTemplateName").Text = "Weekend"))

        ' Another window of the device applies it from the template list and writes.
        Dim view As FDeviceView = Open(NewPlugin())
        page = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AdminWeeklySettingType, "MfpWeeklyTimerSetting")
        Assert.Equal({"FWeeklyTimerList"}, Answering(Sub() Find(Of Button)(page, "btnSelectTemplate_AcsD").PerformClick(),
                                                     Sub(dialog) Assert.Single(Find(Of ListView)(dialog, "lstTemplate").Items.Cast(Of ListViewItem), Function(i) i.Text = "Weekend").Selected = True))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.WeeklyTimerSettingList
            Assert.True(.GetItemByWeek("Sat").IsEnable)
            Assert.Equal("9", .GetItemByWeek("Sat").OnTime.Hour)
            Assert.False(.GetItemByWeek("Mon").IsEnable)
        End With
    End Sub

    <Fact>
    Public Sub ProgramKeyGivenAnEmailAddressInItsEditorIsWrittenAndOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        Dim list As ListView = Find(Of ListView)(page, "lstProgramKey")
        list.SelectedItems.Clear()
        ' Row 0 is a free key that the edit below sets up.
        list.Items(0).Selected = True
        ' As the user's click on the row ends (the page sets its buttons then).
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        ' A free key: its send mode first (e-mail), then its editor (176's), where the user names it
        ' and types the address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  ' One callback serves both dialogs, told apart by
                                                                  ' name: the mode dialog gets e-mail, the editor gets
                                                                  ' the name and address.
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Scan to sales"
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "sales@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        Assert.Equal("Scan to sales", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("sales@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub ProgramKeyGivenASpeedDialOnThePageIsWrittenAndReadBack()
        ' The page's picker lists SMB, FTP, fax and box speed dials only: Support is made an SMB one.
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        ' local-name() matches any namespace; the AddressInfo of the entry numbered 2 (Support) is
        ' replaced with an SMB one, because the picker lists only kinds such as SMB.
        data.SelectSingleNode("//*[local-name()='Abbr'][*[local-name()='AbbrNo']='2']//*[local-name()='AddressInfo']").InnerXml = "<SendMode>Smb</SendMode><SmbMode><Host>fileserver</Host><User>scanner</User><Password>secret</Password><Folder>scans</Folder></SmbMode>"
        data.Save(Path.Combine(m_Folder, "device.xml"))
        ' The server is restarted by hand, not through StartDevice, because StartDevice would
        ' reload the base file and lose this edit.
        m_Device.Stop()
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        Dim list As ListView = Find(Of ListView)(page, "lstProgramKey")
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        ' A free key of kind speed dial: the user names it, browses the address book and picks Support.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoAbbr_Acs").Checked = True
                                                                  Else
                                                                      Dim dial As GUI.Setting.Address.UserControl.UCtlSelectDial = Find(Of GUI.Setting.Address.UserControl.UCtlSelectDial)(dialog, "ctlAbbr")
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Support dial"
                                                                      ' A nested Answering handles the address picker
                                                                      ' opened from the editor; its snapshot includes the
                                                                      ' editor, so only the picker is answered, and the
                                                                      ' outer list stays FSelectMode, FSingleEdit.
                                                                      Answering(Sub() Find(Of Button)(dial, "btnBrowse_AcsD").PerformClick(),
                                                                                Sub(picker) Find(Of ListView)(picker, "lstSelect").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(2).Text = "Support").Selected = True)
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim key As CProgramKey = Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        Assert.Equal("Support dial", key.Name)
        Assert.Equal(CEnumDefine.SendModeType.Abbr, key.WhatIsMySendMode())
        ' The key stores the dial number as "2" and shows it padded to four digits, "0002".
        Assert.Equal("0002", key.SendConfiguration.AddressInfo.DispAbbrNo)
        Assert.Equal("2", key.SendConfiguration.AddressInfo.AbbrNo)
    End Sub

    <Fact>
    Public Sub TitleEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressTitleType, "MfpTitleSetting")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        Assert.Equal("Scan from office", list.Items(0).SubItems(2).Text)
        ' As loaded, nothing is marked to be written.
        Assert.False(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
        list.Items(0).Selected = True
        Assert.Equal({"FSubjectEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Scan from lab"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal("Scan from lab", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(0).SubjectTitle)
    End Sub

    <Fact>
    Public Sub TextEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressTextType, "MfpTextSetting")
        Find(Of ListView)(page, "lstTitle").Items(0).Selected = True
        Assert.Equal({"FContentEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Here is the scan."))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal("Here is the scan.", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(0).Content)
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnTheirPageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Find(Of ListView)(page, "lstData").SelectedItems.Clear()
        ' Row 1 carries both a prefix and a suffix, which are read back at index 1 of their own
        ' lists.
        Find(Of ListView)(page, "lstData").Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Assert.Equal("9", .PrefixSettingList(1).Prefix)
            Assert.Equal("*", .SuffixSettingList(1).Suffix)
        End With
    End Sub

    <Fact>
    Public Sub PageNameEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AddressPageName, "MfpPageNameSetting")
        Find(Of ListView)(page, "lstTitle").Items(0).Selected = True
        Assert.Equal({"FPageNameEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                  Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtPageName").Text = "Scans"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal("Scans", reopened.TargetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(0).Name)
    End Sub

    <Fact>
    Public Sub AuthServerEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim serverView As Form = ShowFunction(view, CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerType, "MfpServerSetting")
        Dim rows As ListView = Find(Of ListView)(serverView, "lstTitle")
        rows.SelectedItems.Clear()
        rows.Items(0).Selected = True
        ' Row 0 is an LDAP server, so its editor is FEditLDAP; the two text boxes set the name and
        ' the address.
        Assert.Equal({"FEditLDAP"}, Answering(Sub() Find(Of Button)(serverView, "btnEdit_AcsD").PerformClick(),
                                              Sub(dialog)
                                                  Find(Of TextBox)(dialog, "txtServerName").Text = "ldap2"
                                                  Find(Of TextBox)(dialog, "txtServerAddress").Text = "ldap2.psa.test"
                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim server = Open(NewPlugin()).TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(0)
        Assert.Equal({"ldap2", "ldap2.psa.test"}, {server.ServerName, server.LdapServerInfo.ServerAddress})
    End Sub

    <Fact>
    Public Sub ServerSettingsAreOfferedForDeviceAndServerAuthWithTracksOnWithTheUser()
        ' The device and server authentication with account tracks on with the user authentication.
        Dim setting As New CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndServer"
        setting.TrackMode.TrackType = "OnWithUserAuthentication"
        ' The management info comes from NewPlugin, so it has every function loaded and permitted,
        ' as in the window tests.
        Dim info As New GUI.CParameterInfo(NewPlugin().TargetDeviceManagementInfo, "Plugin170Tests", m_Folder, m_Folder, New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)

        Assert.True(info.IsServerSetting(setting))
    End Sub

End Class
