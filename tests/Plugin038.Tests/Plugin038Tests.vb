' Drives the GartaLia plug-in's device window end to end against a device server that runs in this
' process, and answers its forms much as a user would. The constructor copies device42.xml with
' tracks switched on into a unique temporary folder and starts the server on it. NewPlugin builds
' a plug-in whose management info points at that server's port. Open shows the device window and
' waits until it has loaded the device. Answering runs an action while a timer fills in and
' accepts each modal dialog, so a test can edit, press Write, and then read the device back
' through a fresh plug-in and window.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Main

''' <summary>
''' Plug-in 038 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV42.Tests' device42.xml.
''' </summary>
Public Class Plugin038Tests
    Implements IDisposable

    ''' <summary>
    ''' Administrator password the device server accepts, as WrongAdminPasswordIsRefused checks
    ''' through ConfirmAdmin; Open places it in the management info and TypePassword types it into
    ''' the first-load prompt.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' The plug-in gets this key, and the local-file test passes the same key to ExportToFile and
    ''' to both sides of SaveLocalFile, so each file written can be read back.
    ''' </summary>
    Private Const CryptoKey As String = "plugin038-tests"
    ''' <summary>
    ''' The GUID in "N" format gives 32 hex digits with no hyphens. xUnit builds a new class
    ''' instance for each test, so each test gets its own folder, device file and server.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin038Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Created and started in the constructor; NewPlugin reads its Port to build the host address.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Windows the tests create, kept so that Dispose can release them.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    ''' <summary>
    ''' Each test starts against an unedited copy of the shared device data, so anything a test
    ''' writes stays out of later tests.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' Users with account tracks (device42.xml has users only, track mode None).
        Dim data As New Xml.XmlDocument
        ' device42.xml is read from the test assembly's base directory, next to the built tests.
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device42.xml"))
        ' "//" finds the first TrackType under AuthSetting/TrackMode anywhere in the document.
        ' Without this change the data has users only, and the track assertions in several tests
        ' would have no Office track to find.
        data.SelectSingleNode("//AuthSetting/TrackMode/TrackType").InnerText = "OnWithUserAuthentication"
        ' The edited copy goes into this test's folder, and only that path is given to the server,
        ' so the shared device42.xml is never altered.
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' Port 0 lets the server take a free port, which avoids clashes between tests; the port it
        ' chose is read back through m_Device.Port.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Order matters: forms are disposed while the server still runs, then the server stops, then
    ''' the folder goes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        ' The recursive delete also removes the exported, saved, backup and old-device files that
        ' tests write under the folder.
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CGartaLia
        ' Only the data folder gets a trailing separator.
        ' LocalFileSavedAndOpenedAgainGivesTheSameData writes saved.dat into m_Folder and then
        ' names it without a path, so that test depends on this data folder.
        Dim plugin As New CGartaLia With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin038Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' CanOperate is True when either the extended or the plain check accepts the function.
            ' SysObjectId has not been set here, so both checks see the value
            ' CDeviceManagementInfo starts with.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            ' Access is granted to every function, so no page or menu item is hidden by
            ' permissions.
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' Nothing keeps a live device. Any other value, even an empty string, switches the info to
        ' local-file management with that file name.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        ' The info is attached only after both lists and the local-file settings are filled in.
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button. (The password is
    ''' set in the management info as a successful ConfirmAdmin leaves it.)
    ''' </summary>
    Private Function Open(ByVal plugin As CGartaLia) As FDeviceView
        ' NewPlugin leaves the password unset. Tests that call ConfirmAdmin themselves, such as
        ' the wrong-password test, open the window without this helper.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' IsType fails the test unless GetDeviceInfoForm returns exactly an FDeviceView, and it
        ' returns the form with that type.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' The window is registered before it is shown, so Dispose releases it even when the load
        ' fails or times out.
        m_Views.Add(view)
        ' Show runs inside Answering because the load opens a password prompt, which TypePassword
        ' fills before its default button is pressed.
        Answering(Sub()
                      view.Show()
                      ' The wait is capped at 30 seconds, so a load that never finishes fails at
                      ' the NotNull assertion instead of hanging the run.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          ' DoEvents keeps both the window's loading and the answering timer's
                          ' ticks running on this thread while it polls.
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog))
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Private Shared Sub TypePassword(ByVal dialog As Form, Optional ByVal typed As String = Password)
        ' Controls.Find with True searches every nested control. A name the dialog lacks yields an
        ' empty array, so a prompt with one box gets just that one filled.
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No"}
            For Each box As Control In dialog.Controls.Find(name, True)
                ' typed defaults to Password; the wrong-password test passes "wrong" to see the
                ' load refused.
                box.Text = typed
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the modal dialog on top (the last one opened): answer(form)
    ''' fills it in, then its default button is pressed. Returns the names of the dialogs answered.
    ''' </summary>
    Private Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        ' Names in the order the dialogs were answered. A dialog still open after its button is
        ' pressed, such as a wizard page or an editor whose default button opened another dialog,
        ' is listed again each time it is answered.
        Dim asked As New List(Of String)
        ' Forms whose default button is being pressed. PerformClick does not return until any
        ' dialog it opens has closed, and this set keeps the waiting form from being answered
        ' again during that time.
        Dim pressing As New HashSet(Of Form)
        ' This Windows Forms timer ticks on the UI thread's message loop, so it still fires while
        ' the action waits inside ShowDialog or a DoEvents loop.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' OpenForms keeps forms in the order they opened, so
                                   ' LastOrDefault takes the newest modal, visible dialog that is
                                   ' not already being pressed.
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   ' A dialog with no default button, or one that is disabled, is
                                   ' left for a later tick; the timer keeps trying every 100 ms.
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       ' Form.Name is the form's designer name, such as
                                       ' FSingleEdit, which is what the tests compare; it is not
                                       ' the window title.
                                       asked.Add(form.Name)
                                       ' answer runs each time a dialog is found. The program-key
                                       ' tests depend on this: each call takes the next button
                                       ' from a queue and makes it the editor's default.
                                       If answer IsNot Nothing Then answer(form)
                                       ' Pressed from the message loop, so that a dialog it opens is answered too.
                                       form.BeginInvoke(New Action(Sub()
                                                                       ' The form stays in the set from just before the
                                                                       ' click until PerformClick returns.
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        ' The timer starts before the action, so a dialog opened straight away is caught by a tick
        ' within about 100 ms.
        timer.Start()
        Try
            action()
        Finally
            ' Stopping and disposing in Finally means a failed action leaves no timer behind to
            ' press buttons in a later test.
            timer.Stop()
            timer.Dispose()
        End Try
        Return asked
    End Function

    ''' <summary>
    ''' Only entries flagged Registered are kept, in collection order. Free numbers and entries
    ''' edited but not yet written drop out. ToList takes the names at call time, so later edits do
    ''' not change the result.
    ''' </summary>
    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    ''' <summary>
    ''' Assert.Single fails when the name matches no control or several anywhere below parent.
    ''' Assert.IsType then requires exactly T, not a derived type.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Private Shared Function ShowFunction(ByVal view As FDeviceView, ByVal nodeType As CGartaLiaTypes.FunctionTreeNodeType, ByVal viewName As String) As Form
        ' The function tree is looked up by its control name on every call, so the same helper
        ' serves every test.
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' nodeType.Equals(n.Tag) matches only nodes whose Tag is that same enum value; nodes whose
        ' Tag is Nothing or another type never match.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        ' A single DoEvents lets the selection handler open or activate the page before the MDI
        ' children are read.
        Application.DoEvents()
        ' The page is found by its runtime type name, for example MfpAbbrSetting; Single fails if
        ' no such child, or two of them, are open.
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Pre-order: each node comes before its descendants, so all levels of the tree are
        ' searched.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookWithItsAddressesUsersAndTracks()
        ' A fresh plug-in and window, loaded from the server's copy of device42.xml with tracks
        ' on.
        Dim view As FDeviceView = Open(NewPlugin())

        ' The address book's registered entries, in number order.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Only users of type "User" are compared, so any other entries in the user collection do
        ' not affect the check.
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Contains("Office", view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))

        Dim abbrView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Take(3) covers the three registered rows. In this list column 2 holds the name and, on
        ' the next line, column 4 holds the address.
        Assert.Equal({"Sales", "Support", "Accounts"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(4).Text))
        ' Nothing is edited yet: no node is marked as changed and Write is not offered.
        Assert.DoesNotContain(Flatten(Find(Of TreeView)(view, "tvwFunction").Nodes), Function(n) n.Text.Contains("("))
        ' With nothing edited, the Write button stays disabled.
        Assert.False(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' A user copied from a device whose card type differs from the target device's, set up
        ' below.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        ' The target device uses card authentication with another card type, so the copied card
        ' data cannot be used there.
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' The single item GetPasteEnableData returns is the user as it would be pasted; the first
        ' and last arguments are Nothing.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The card data of the pasted item is emptied.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The copied user still holds its method, card type and card data. This fails if the card
        ' data had been cleared on the clipboard object itself instead of on the pasted item.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub UsersAndTracksListColumnsOpen()
        Dim view As FDeviceView = Open(NewPlugin())

        ' Each pair is a tree node type and the page type name that node shows: the user page and
        ' the track page.
        For Each page As KeyValuePair(Of CGartaLiaTypes.FunctionTreeNodeType, String) In {New KeyValuePair(Of CGartaLiaTypes.FunctionTreeNodeType, String)(CGartaLiaTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting"),
                                                                                          New KeyValuePair(Of CGartaLiaTypes.FunctionTreeNodeType, String)(CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")}
            Dim pageView As Form = ShowFunction(view, page.Key, page.Value)
            ' Clicking the list-column button opens only FListColumnSetting, which is accepted
            ' with no changes.
            Assert.Equal({"FListColumnSetting"}, Answering(Sub() Find(Of Button)(pageView, "btnListColumnSetting_AcsD").PerformClick()))
        Next
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CGartaLia = NewPlugin()
        ' Starting at True shows that the assertion sees ConfirmAdmin's own False, not a default
        ' value.
        Dim confirmed As Boolean = True
        ' ConfirmAdmin runs inside Answering so that any message it shows is accepted rather than
        ' blocking the test.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)

        ' The window's first load asks for the password too: a wrong one leaves it closed, empty.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Registered for disposal even though the window closes on its own.
        m_Views.Add(view)
        Dim asked As List(Of String) = Answering(Sub()
                                                     view.Show()
                                                     Dim until As Date = Date.Now.AddSeconds(30)
                                                     ' This loop waits for the window to close, not for a
                                                     ' device. The wrong password ends the load, and 30
                                                     ' seconds is the limit.
                                                     Do While view.Visible AndAlso Date.Now < until
                                                         Application.DoEvents()
                                                     Loop
                                                 End Sub, Sub(dialog) TypePassword(dialog, "wrong"))
        ' At least one prompt was answered, so the window closed after the password was refused,
        ' not before any prompt appeared.
        Assert.NotEmpty(asked)
        Assert.False(view.Visible)
        ' No device was loaded into the window.
        Assert.Null(view.TargetDevice)
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowShowsItsStatusAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstAbbr")
        ' Items(1) is the second entry, the one named Support at first load.
        list.Items(1).Selected = True
        ' Editing opens only FSingleEdit, whose name box gets the new name before OK is pressed.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' Column 0 holds each row's status. Only the edited row changes from Registered to Update.
        Assert.Equal({"Registered", "Update", "Registered"}, list.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(0).Text))
        ' Write sends the edit to the device server.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A new plug-in and window reload from the server, so the check reads what was written,
        ' not the old window's data.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialGivenAnEmailAddressOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The first free number (the stand-in holds 1 to 3) asks its send mode, then the editor shows
        ' the e-mail page, where the user names the entry and types its address.
        Find(Of ListView)(abbrView, "lstAbbr").Items(3).Selected = True
        ' The handler branches on the dialog's name: FSelectMode picks e-mail, and the editor gets
        ' the entry's name and address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box sits inside the e-mail user
                                                                      ' control, so it is searched for below ctlEmail and
                                                                      ' not on the dialog.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' Read back through a fresh window after the write.
        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        ' Index 3 is the fourth entry, the one just made on the first free number.
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Private Shared Sub ClickMenu(ByVal view As FDeviceView, ByVal name As String)
        ' The function is declared first and assigned on the next line because its body calls
        ' itself for each item's drop-down items.
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        ' OfType skips separators and other items that are not menu items; each item is followed
        ' by its sub-items, to any depth.
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        ' ToolStripItem.PerformClick does nothing for a disabled item, so the test fails here,
        ' with the item's name, instead of silently doing nothing.
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CGartaLia = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' The loaded device and its management info are exported, with the key, to a file that is
        ' then opened below.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' The same key reads the export and writes saved.dat.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        ' With SysObjectId no longer matching, SaveLocalFile returns False for the same export.
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' Only a file name is given, and NewPlugin then marks the device as local-file managed, so
        ' the window loads saved.dat instead of the server.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        ' User names are compared in order against those of the live window, not against a fixed
        ' list.
        Assert.Equal(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName),
                     opened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    ''' <summary>Answers a file dialog (Mono's: the file name box is its editable combo box) with a path.</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        ' Every editable combo box anywhere in the dialog gets the path; DropDownList and Simple
        ' boxes are skipped. Dialogs without such a box are unaffected, so tests call this on
        ' every dialog they answer.
        For Each box As ComboBox In Flatten(dialog).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            box.Text = fileName
        Next
    End Sub

    Private Shared Function Flatten(ByVal parent As Control) As IEnumerable(Of Control)
        ' Overloads the tree-node Flatten by parameter type; it walks controls in pre-order to any
        ' depth.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    <Fact>
    Public Sub AddressBookImportedFromABackupFileWithItsKeyAndRefusedWithAWrongKey()
        Dim plugin As CGartaLia = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        ' The backup file lives in the test's folder, so Dispose removes it.
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' File > Export > All: the file, then its key twice.
        Answering(Sub() ClickMenu(view, "MenuItem_0_4_3"),
                  Sub(dialog)
                      ' Called for every dialog: the file dialog gets the path, and the key dialog
                      ' is handled below.
                      TypeFileName(dialog, backup)
                      If dialog.Name = "FInputCryptoKey" Then
                          Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                          Find(Of TextBox)(dialog, "txtPasswordConfirm").Text = "backup-key"
                      End If
                  End Sub)
        ' The export really wrote a file.
        Assert.True(File.Exists(backup))
        Dim abbrView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Find(Of ListView)(abbrView, "lstAbbr").Items(1).Selected = True
        ' Support is renamed without a write, so the window's data now differs from the backup.
        Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(), Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk")

        ' A wrong key: the file is not read, the window keeps its data.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                                                 Sub(dialog)
                                                     ' Only the key box is filled, with a wrong key; the
                                                     ' confirmation box is not.
                                                     TypeFileName(dialog, backup)
                                                     If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "wrong"
                                                 End Sub)
        ' The key dialog was shown and answered.
        Assert.Contains("FInputCryptoKey", asked)
        ' The renamed entry is still in the window, so the wrong key changed nothing. Registered
        ' would miss it because its flag shows the edit.
        Assert.Contains("Service desk", view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Select(Function(a) a.Name))

        ' Its key: the address book of the file is the window's again.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                  Sub(dialog)
                      TypeFileName(dialog, backup)
                      If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                  End Sub)
        ' IsEntry keeps the entries that hold data, and the backup's three names are back in the
        ' window.
        Assert.Equal({"Sales", "Support", "Accounts"}, view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.IsEntry).Select(Function(a) a.Name))
    End Sub

    <Fact>
    Public Sub AuthSettingsOfABackupFileAreRestoredThroughTheWizard()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' One answer for every dialog in this test: the file path where an editable combo box
        ' exists and the backup key in both key boxes where they exist.
        Dim typeKey As Action(Of Form) = Sub(dialog)
                                             TypeFileName(dialog, backup)
                                             For Each name As String In {"txtPassword", "txtPasswordConfirm"}
                                                 For Each box As Control In dialog.Controls.Find(name, True)
                                                     box.Text = "backup-key"
                                                 Next
                                             Next
                                         End Sub
        ' The backup is taken before the rename, so the file holds bob.
        Answering(Sub() ClickMenu(view, "MenuItem_0_4_3"), typeKey)

        ' The user renames bob and writes it.
        Dim userView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim list As ListView = Find(Of ListView)(userView, "lstUser")
        ' Clearing first leaves bob's row as the only selection, whichever row was selected when
        ' the page opened.
        list.SelectedItems.Clear()
        ' bob's row is found by any column's text, so the test does not depend on the column
        ' order.
        list.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = "bob")).Selected = True
        ' Only FEdit gets the new name; any other dialog is just accepted.
        Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(), Sub(dialog) If dialog.Name = "FEdit" Then Find(Of TextBox)(dialog, "txtUserName").Text = "robert")
        ' robert is written to the device, so the restore below has something to undo.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' File > Import > From a file (all) (on the address nodes): the file, its key, then the wizard's pages.
        ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim results As New List(Of String)
        ' This menu item is clicked while the address page is shown.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_1"),
                                                 Sub(dialog)
                                                     typeKey(dialog)
                                                     ' Collects the result label's text from every
                                                     ' answered dialog; only the wizard's result page has
                                                     ' one, which Assert.Single checks.
                                                     results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))
                                                 End Sub)
        ' Skip drops the file dialog or dialogs before the key dialog. After it come exactly the
        ' key dialog and two wizard pages. If no key dialog was shown, IndexOf gives -1, Skip
        ' keeps the whole list, and the comparison fails.
        Assert.Equal({"FInputCryptoKey", "AuthRestoreWizard", "AuthRestoreWizard"}, asked.Skip(asked.IndexOf("FInputCryptoKey")))
        ' The result text is not the write-error message from the resources.
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), Assert.Single(results))
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' bob is back on the device: the restore replaced the name robert that was written before
        ' it.
        Assert.Equal({"alice", "bob"}, reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub ProgramKeyWithAnEMailDestinationAndItsSMimeCertificateIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        ' The user clicks the first (free) key.
        Dim keyView As Form = ClickProgramKey(view, 0)
        ' A free key: its send mode first (e-mail), then its editor, where the user names it, turns
        ' its scan settings on, loads the certificate with the S/MIME button and presses OK (each
        ' button in turn made the dialog's default one, which the answering presses).
        Dim certificate As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "smime.cer")
        ' Each time FSingleEdit is answered, the next button is made its default: first the scan
        ' settings, then the S/MIME load button, then OK.
        Dim steps As New Queue(Of String)({"btnScanSetting_AcsD", "btnSMimeLoad_AcsD", "btnOK"})
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog)
                                                     Select Case dialog.Name
                                                         Case "FSelectMode"
                                                             Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                         Case "FSingleEdit"
                                                             Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                             ' Setting AcceptButton decides which button the
                                                             ' answering timer presses next on the editor.
                                                             dialog.AcceptButton = Find(Of Button)(dialog, steps.Dequeue())
                                                         Case "FScanSetting"
                                                             Find(Of CheckBox)(dialog, "chkEnable_Acs").Checked = True
                                                         Case Else
                                                             ' The remaining dialog, the certificate file dialog,
                                                             ' gets the certificate's path.
                                                             TypeFileName(dialog, certificate)
                                                     End Select
                                                 End Sub)
        ' The first four dialogs are, in order, mode selection, the editor, scan settings and the
        ' editor again. The certificate dialogs after them are not compared one by one.
        Assert.Equal({"FSelectMode", "FSingleEdit", "FScanSetting", "FSingleEdit"}, asked.Take(4))
        Assert.Equal("FSingleEdit", asked.Last())
        ' An empty queue shows that all three steps ran, including OK.
        Assert.Empty(steps)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Key 0 is the first key, the one just edited.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' The certificate stored on the device matches the file's bytes exactly.
        Assert.Equal(File.ReadAllBytes(certificate), key.SendConfiguration.AddressInfo.SmimeSetting.CertData)
    End Sub

    ''' <summary>Shows the program-key page and clicks a key, as the user does: its mouse-up turns the page's buttons on.</summary>
    Private Shared Function ClickProgramKey(ByVal view As FDeviceView, ByVal index As Integer) As Form
        ' The page is shown first, so its key list exists before a key is selected.
        Dim keyView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        keys.Items(index).Selected = True
        ' OnMouseUp is protected, so reflection raises it as a real click would: left button, one
        ' click, at point (4, 4), wheel delta 0.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        Return keyView
    End Function

    <Fact>
    Public Sub ProgramKeyMadeOnAFreeKeyKeepsItsNumberAndIsRenamedInPlace()
        ' Key 003 (the stand-in holds none) gets an e-mail destination, a name and its scan settings
        ' (the model is monochrome; each of the editor's buttons in turn made its default one).
        Dim view As FDeviceView = Open(NewPlugin())
        ' Index 2 is the third key.
        Dim keyView As Form = ClickProgramKey(view, 2)
        ' Two steps: scan settings first, then OK.
        Dim steps As New Queue(Of String)({"btnScanSetting_AcsD", "btnOK"})
        Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                  Sub(dialog)
                      Select Case dialog.Name
                          Case "FSelectMode"
                              Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                          Case "FSingleEdit"
                              Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                              Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                              dialog.AcceptButton = Find(Of Button)(dialog, steps.Dequeue())
                          Case "FScanSetting"
                              Find(Of CheckBox)(dialog, "chkEnable_Acs").Checked = True
                      End Select
                  End Sub)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        ' Each call opens a fresh plug-in and window, so it reads the device as written, and
        ' returns the names of the first four keys.
        Dim names As Func(Of List(Of String)) = Function() Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramKeyCollection.Cast(Of CProgramKey).Take(4).Select(Function(k) k.Name).ToList()
        ' Only the third key has a name; the keys around it stay empty, so the new key kept its
        ' number.
        Assert.Equal({"", "", "Lab mail", ""}, names())

        ' Opened again, the key is renamed in its editor and written.
        view = Open(NewPlugin())
        ' The same third key is clicked again, now that it is named.
        keyView = ClickProgramKey(view, 2)
        ' The name box is set on every dialog answered here, so this assumes the named key opens
        ' its editor directly.
        Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(), Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab archive")
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        ' The key keeps index 2 under its new name, and no other key changes.
        Assert.Equal({"", "", "Lab archive", ""}, names())
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnThePageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pairView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim pairs As ListView = Find(Of ListView)(pairView, "lstData")
        ' The user picks the free second pair and gives it a prefix and a suffix.
        pairs.SelectedItems.Clear()
        ' Items(1) is the second pair, which has no values at first.
        pairs.Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(pairView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    ' The suffix is set in the same editor before OK is
                                                    ' pressed.
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' The first pair still holds its values from the device data, and the second holds the
            ' prefix just typed.
            Assert.Equal({"0", "9"}, .PrefixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CPrefixSetting).Select(Function(p) p.Prefix))
            ' The suffixes are in the same order as the prefixes.
            Assert.Equal({"#", "*"}, .SuffixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSuffixSetting).Select(Function(p) p.Suffix))
        End With
    End Sub

    <Fact>
    Public Sub AuthServerEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim serverView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AuthModeServerType, "MfpServerSetting")
        Dim rows As ListView = Find(Of ListView)(serverView, "lstTitle")
        rows.SelectedItems.Clear()
        ' The first server row is edited.
        rows.Items(0).Selected = True
        ' The first server opens the LDAP editor, FEditLDAP, as the only dialog.
        Assert.Equal({"FEditLDAP"}, Answering(Sub() Find(Of Button)(serverView, "btnEdit_AcsD").PerformClick(),
                                              Sub(dialog)
                                                  Find(Of TextBox)(dialog, "txtServerName").Text = "ldap2"
                                                  Find(Of TextBox)(dialog, "txtServerAddress").Text = "ldap2.psa.test"
                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' The first authentication server read back through a fresh window.
        Dim server = Open(NewPlugin()).TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(0)
        Assert.Equal({"ldap2", "ldap2.psa.test"}, {server.ServerName, server.LdapServerInfo.ServerAddress})
    End Sub

    <Fact>
    Public Sub AFileThatIsNoCertificateIsRefusedByTheSMimeButton()
        ' The e-mail page of a program key, as the key's editor sets it up: no certificate yet.
        Dim page As New GUI.Setting.Address.UserControl.UCtlEmail
        ' The host is not modal, so Answering never picks it; it only gives the page a shown
        ' window.
        Dim host As New Form With {.Name = "host"}
        host.Controls.Add(page)
        ' Kept in m_Views so Dispose releases it.
        m_Views.Add(host)
        host.Show()
        ' The page is set up with a fresh label and tooltip of its own, apart from any device
        ' window.
        page.InitControl(New Define.Objects.Address.Parameter.Abbr.CEmailMode, New Label, New ToolTip, "Plugin038Tests")
        ' Empty e-mail and S/MIME objects are loaded, so the page starts with no certificate.
        page.ObjectToGUI(New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CEmailMode, False, True, New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CSMimeSetting, "1", New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter.CSMimeSetting, Now.ToString())
        Dim status As Label = Find(Of Label)(page, "lblSMimeStates")
        Assert.Equal("Unregistered", status.Text)

        ' A file that is no certificate is refused: nothing changes.
        Dim notACertificate As String = Path.Combine(m_Folder, "note.cer")
        ' The file has the .cer extension but holds plain text.
        File.WriteAllText(notACertificate, "not a certificate")
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(page, "btnSMimeLoad_AcsD").PerformClick(), Sub(dialog) TypeFileName(dialog, notACertificate))
        ' Two dialogs are answered, the file dialog and one more shown after it, and the status
        ' stays Unregistered.
        Assert.Equal(2, asked.Count)
        Assert.Equal("Unregistered", status.Text)
    End Sub

    <Fact>
    Public Sub SpeedDialsOfAnOldDeviceAreAddedToTheFreeNumbersAndWritten()
        ' The old device (stubs/OldDeviceImport): a PI3502 at 127.0.0.1 whose export holds two entries.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        ' The old-device folder is named after the device's address.
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        ' login.txt holds the password that the frmInputPassword answer types.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        ' Two records of sixteen tab-separated fields, each line ending in CRLF. The fourth field
        ' holds the names that the address list shows later.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "PI3502_Abbr.txt"),
                          String.Join(vbTab, {"1", "", "old@example.com", "Old office", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf &
                          String.Join(vbTab, {"2", "", "desk@example.com", "Old desk", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf)
        ' The variable is process-wide. The Finally block clears it, so later tests do not read
        ' this folder.
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            Dim view As FDeviceView = Open(NewPlugin())
            Dim abbrView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         Select Case dialog.Name
                                                             Case "frmSelectDevice"
                                                                 Find(Of RadioButton)(dialog, "rdoInputIp").Checked = True
                                                                 ' The combo box must contain this exact string for
                                                                 ' SelectedItem to select it.
                                                                 Find(Of ComboBox)(dialog, "cmbSelectOLDDevice").SelectedItem = "PI3502"
                                                                 Find(Of TextBox)(dialog, "txtIPAddr").Text = "127.0.0.1"
                                                             Case "frmInputPassword"
                                                                 ' A PsaTextBox, whose Text (Shadows) is its inner box's.
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtPassWord_Acs", True))).Text = "secret"
                                                             Case "frmSelectABURecord"
                                                                 ' Every record in the list is selected before Select
                                                                 ' is pressed on the dialog.
                                                                 For Each item As ListViewItem In Find(Of ListView)(dialog, "lstRecord").Items
                                                                     item.Selected = True
                                                                 Next
                                                                 Find(Of Button)(dialog, "btnSelect").PerformClick()
                                                         End Select
                                                     End Sub)
            ' Exactly these three dialogs, in this order: the device, its password and its
            ' records.
            Assert.Equal({"frmSelectDevice", "frmInputPassword", "frmSelectABURecord"}, asked)
            ' The registered entries stay; the old ones fill the first free numbers, shown as added.
            Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(5).Select(Function(i) i.SubItems(2).Text))
            Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Finally
            ' Cleared before the reopen below, which therefore does not depend on the old-device
            ' folder.
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After the write, the old entries are registered on the device after the original three.
        Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub
    <Fact>
    Public Sub AuthSettingsRestoredThroughTheWizardAreWrittenAndReportedDone()
        Dim view As FDeviceView = Open(NewPlugin())
        ' ToList takes the names as loaded, before the wizard runs.
        Dim users As IEnumerable(Of String) = view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).ToList()
        ' The user page is shown before the wizard's menu item is clicked.
        ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")

        ' The wizard: its confirm page, then (the write done) its result page.
        Dim results As New List(Of String)
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                 Sub(dialog) results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text)))
        ' The two answers are the wizard's confirm page and its result page.
        Assert.Equal({"AuthRestoreWizard", "AuthRestoreWizard"}, asked)
        ' The result text is not the write-error message.
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), Assert.Single(results))
        ' The window shows the device's users as loaded: nothing to write.
        Assert.All(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User"), Sub(u) Assert.Equal(CEnumDefine.EEditFlag.Registered, u.EditFlag))

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The users on the device are the same, in the same order, as before the restore.
        Assert.Equal(users, reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Contains("Office", reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub TrackStoppedInItsEditorOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim trackView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' The Office row is found by its column 1 text.
        Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Office").Selected = True
        ' The user ticks Stop account in the track's list of functions.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              ' The function list is the CheckedListBox inside the
                                              ' user control; Single fails unless there is exactly
                                              ' one.
                                              Dim functions As CheckedListBox = Find(Of GUI.Setting.Authentication.UserControl.UCtlCheckList)(dialog, "uctlFunction").Controls.OfType(Of CheckedListBox).Single()
                                              ' IndexOf gives -1 if no item reads "Stop account",
                                              ' and SetItemChecked then throws.
                                              functions.SetItemChecked(functions.Items.IndexOf("Stop account"), True)
                                          End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After the write, the Office track reads back as stopped.
        Assert.True(reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Single(Function(t) t.TrackSetting.TrackName = "Office").TrackSetting.IsAccountStop)
    End Sub

    <Fact>
    Public Sub TrackDeletedWhileAUserAddedInTheWindowBelongsToIt()
        Dim view As FDeviceView = Open(NewPlugin())
        ' carol is added in this window (no original on the device) and belongs to Office.
        Dim users As CUserInfoCollection = view.TargetDevice.DeviceData.Authentication.UserCollection
        ' Copying alice gives carol alice's track, Office.
        Dim carol As CUserInfo = users.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "alice").Copy()
        ' carol gets authentication number 4 and her own name.
        carol.AuthUserSetting.AuthNo = "4"
        carol.AuthUserSetting.UserName = "carol"
        ' The Appended flag marks carol as added in this window, with no original on the device.
        carol.EditFlag = CEnumDefine.EEditFlag.Appended
        ' carol goes straight into the window's user collection, without any dialog.
        users.Add(carol)
        Dim trackView As Form = ShowFunction(view, CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Office").Selected = True
        ' Delete is pressed with Office selected, and any confirmation is accepted.
        Answering(Sub() Find(Of Button)(trackView, "btnDelete_Acs").PerformClick())

        ' Both the loaded user alice and the appended user carol now have an empty TrackID.
        Assert.Equal({"", ""}, users.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserName = "alice" OrElse u.AuthUserSetting.UserName = "carol").Select(Function(u) u.AuthUserSetting.TrackID))
    End Sub
End Class
