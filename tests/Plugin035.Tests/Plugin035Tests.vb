' Drives the plug-in's device window end to end against an in-process device server started from
' this test's own copy of a V7.1 device file. Each test builds a plug-in as the host program would
' (NewPlugin), opens its window so it loads the device (Open), edits through the real pages and
' dialogs, writes, and then opens a fresh plug-in to read the device back. Modal dialogs are
' handled by Answering, a UI timer that fills in the topmost modal form through a callback,
' presses its default button and returns the dialog names, so tests can assert the order a user
' would meet them. ShowFunction only works after Open, because pages exist only once the load has
' filled TargetDevice. The constructor and Dispose share the temp folder, the window list and the
' extra file list.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main

''' <summary>
''' Plug-in 035 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' device71.xml, a V7.1 device.
''' </summary>
Public Class Plugin035Tests
    Implements IDisposable

    ''' <summary>
    ''' Typed into each load's password prompt and set in the admin info as a successful
    ''' ConfirmAdmin leaves it; WrongAdminPasswordIsRefused checks that this value is accepted where
    ''' "wrong" is refused.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' Key used on both sides of every export, save and load in these tests, so a file written in
    ''' one step can be read in the next.
    ''' </summary>
    Private Const CryptoKey As String = "plugin035-tests"
    ''' <summary>
    ''' xUnit builds one instance of the class per test, so each test gets its own folder for the
    ''' device file, data folder and saved files; format "N" gives the Guid as 32 hex digits without
    ''' dashes.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin035Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Set once in the constructor and stopped in Dispose.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every window and parent form a test creates, kept so that Dispose closes them even when an
    ''' assertion fails partway.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)
    ''' <summary>
    ''' Files written in the temp folder itself, outside m_Folder, which the recursive delete of
    ''' m_Folder does not reach.
    ''' </summary>
    Private ReadOnly m_Files As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The server is given a copy inside m_Folder, so anything a test's writes change stays in
        ' this test's folder, and the next test starts again from the file beside the test
        ' assembly.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device71.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' Port 0 lets the server take a free port; NewPlugin reads m_Device.Port afterwards to
        ' build the host address.
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Windows are disposed while the server is still running, then the server stops, then the
        ' folder goes.
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        ' The recursive delete removes the device copy, the data folder, the templates and the
        ' saved files together.
        Directory.Delete(m_Folder, True)
        ' File.Delete does not throw for a file that was never created, so a test that fails
        ' before its export still disposes cleanly.
        m_Files.ForEach(Sub(f) File.Delete(f))
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CDenebRENNEVOPh10Plugin
        ' DataFolderPath ends with a separator, as the program gives it; the template tests
        ' replace it with m_Folder\Data\ so that a Template folder under m_Folder sits beside it.
        Dim plugin As New CDenebRENNEVOPh10Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin035Tests"}
        ' The host address is built from the port the server actually took; the fixed SysObjectId
        ' is the model every CanOperate check below is asked about.
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in", .SysObjectId = "1.3.6.1.4.1.18334.1.1.1.2.1.193.2.1"}
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' Distinct is needed because Enum.GetValues returns one entry per name, so names that
            ' share a value would add two configs for one function. A function counts as operable
            ' when either the extended or the plain check allows it for this model.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            ' Every function is permitted, so no page or menu item is hidden by access rights;
            ' what the tests see depends only on the model's own tables.
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' With a file name the window loads from that file in the data folder instead of the
        ' device; the local file test passes "saved.dat", which SaveLocalFile wrote into m_Folder.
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
    Private Function Open(ByVal plugin As CDenebRENNEVOPh10Plugin) As FDeviceView
        ' Set before GetDeviceInfoForm, because the window's load reads the admin info from this
        ' management info.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' IsType both asserts and casts, so a change of the window's type fails here rather than
        ' in a later cast.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Added before Show, so Dispose still closes the window if the load never finishes.
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      ' The 60 seconds cap a hanging load. DoEvents pumps the message loop, so
                      ' both the load started by Show and the ticks of Answering's timer run on
                      ' this thread.
                      Dim until As Date = Date.Now.AddSeconds(60)
                      ' Visible is checked too, so a window that closes or hides during a failed
                      ' load ends the wait at once instead of after 60 seconds; the assertion
                      ' below then reports it.
                      Do While view.TargetDevice Is Nothing AndAlso view.Visible AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, AddressOf TypePassword)
        ' A load that timed out or ended without data fails here, before any test touches
        ' TargetDevice.
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Private Shared Sub TypePassword(ByVal dialog As Form)
        ' The password and its confirmation box both get the same text. Find searches nested
        ' containers, and a dialog without these boxes is left untouched, so the callback does no
        ' harm to other dialogs that Answering meets.
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No"}
            For Each box As Control In dialog.Controls.Find(name, True)
                box.Text = Password
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the modal dialog on top (the last one opened): answer(form)
    ''' fills it in, then its default button is pressed. Returns the names of the dialogs answered.
    ''' </summary>
    Private Shared Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        ' Names in the order the dialogs were answered; tests compare whole sequences, for example
        ' FSelectMode then FSingleEdit for a free speed dial.
        Dim asked As New List(Of String)
        ' Forms whose default-button click is still running. A click that opens a nested modal
        ' dialog does not return until that dialog closes, and this set stops the timer from
        ' choosing the outer form again in the meantime.
        Dim pressing As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread from the message loop, so it also fires
        ' inside a modal dialog's own loop and during DoEvents, which is where the dialogs to
        ' answer are waiting.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' LastOrDefault takes the most recently opened form that
                                   ' qualifies, which is the one on top of a stack of modal
                                   ' dialogs.
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   ' A form without an AcceptButton is never answered, and a
                                   ' disabled one, for example a form with its own child dialog
                                   ' open, is left for a later tick.
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       ' Recorded on every answer, so a dialog that stays open
                                       ' after its button is pressed and is answered again shows
                                       ' up once for each answer.
                                       asked.Add(form.Name)
                                       ' The callback fills in fields before the button is
                                       ' pressed. It is called for every dialog answered, so
                                       ' callbacks that only handle some dialogs check the
                                       ' dialog's Name.
                                       If answer IsNot Nothing Then answer(form)
                                       ' BeginInvoke posts the click to run after the tick handler
                                       ' returns, so the handler itself never blocks inside a
                                       ' dialog that the click opens.
                                       form.BeginInvoke(New Action(Sub()
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       ' Removed once the click has returned, whether or
                                                                       ' not the form has closed, so a form that is still
                                                                       ' open can be answered again.
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        timer.Start()
        Try
            ' The action runs on this thread; any modal dialog it opens blocks it until the timer
            ' answers that dialog.
            action()
        Finally
            ' Stopped in Finally, so an action that throws does not leave a timer pressing buttons
            ' during the next step.
            timer.Stop()
            timer.Dispose()
        End Try
        Return asked
    End Function

    ''' <summary>The names of the entries the address book holds (a V7.1 load marks them Registered).</summary>
    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        ' Keeps the collection's order, so expected arrays list entries in speed-dial order; slots
        ' flagged NotRegistered drop out.
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag <> CEnumDefine.EEditFlag.NotRegistered).Select(Function(a) a.Name).ToList()
    End Function

    Private Shared Function UserNames(ByVal view As FDeviceView) As IEnumerable(Of String)
        ' Only the main network's users; the second network's users are in DeviceDataVLAN.
        Return view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Exactly one control of that name anywhere below parent, and it must be of type T; a
        ' duplicate name or a different type fails the test here.
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Private Shared Function ShowFunction(ByVal view As FDeviceView, ByVal nodeType As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType, ByVal viewName As String) As Form
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' Each node's Tag holds its node type, and Equals compares the boxed enum with it. Exactly
        ' one node must match, and setting SelectedNode raises the tree's selection events that
        ' open the page.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        ' Lets the page opened by the selection be created and shown before it is looked up.
        Application.DoEvents()
        ' Matches the MDI child's type name, not its Name property; exactly one such child must be
        ' open.
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Depth first, each node before its children, so the sequence follows the tree as it is
        ' shown.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    <Fact>
    Public Sub FirstLoadFillsTheDeviceDataAndTheWindowShowsItsUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' A first load of the V7.1 device marks the three loaded speed dials as registered.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal({"alice", "bob"}, UserNames(view))
        Dim userView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim users As ListView = Find(Of ListView)(userView, "lstUser")
        ' Column 1 of the users list holds the user name; the tracks list below uses the same
        ' column for the track name.
        Assert.Equal({"alice", "bob"}, users.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        Dim trackView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Dim tracks As ListView = Find(Of ListView)(trackView, "lstTrack")
        Assert.Equal({"Office", "Lab"}, tracks.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        ' Nothing is edited yet: no node is marked as changed and Write is not offered.
        Assert.DoesNotContain(Flatten(Find(Of TreeView)(view, "tvwFunction").Nodes), Function(n) n.Text.Contains("("))
        Assert.False(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
    End Sub

    <Fact>
    Public Sub SystemInfoPageAndTheUsersListColumnsOpen()
        Dim view As FDeviceView = Open(NewPlugin())

        ' The system info page opens and is shown.
        Assert.True(ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType, "MfpDeviceInfo").Visible)
        Dim userView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' The column setting dialog is closed by its default button; the single-name array shows
        ' that it was the only dialog the click opened.
        Assert.Equal({"FListColumnSetting"}, Answering(Sub() Find(Of Button)(userView, "btnListColumnSetting_AcsD").PerformClick()))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        ' Starts as True, so the False assertion shows that ConfirmAdmin returned and assigned
        ' false.
        Dim confirmed As Boolean = True
        ' Run inside Answering so that any dialog the refusal shows is closed and the call can
        ' return.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub ChangedEntryWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        ' A speed dial renamed in its editor, opened from the speed-dial page on the entry's row: a loaded
        ' entry opens in it directly, with no send-mode question first.
        Dim abbrView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The position of the entry in the collection, which the speed-dial rows carry in their
        ' Tag.
        Dim index As Integer = view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).ToList().FindIndex(Function(a) a.Name = "Support")
        Dim dials As ListView = Find(Of ListView)(abbrView, "lstDial")
        dials.SelectedItems.Clear()
        ' The row is found by Tag and not by its position in the list, since rows and collection
        ' indexes need not line up.
        dials.Items.Cast(Of ListViewItem).Single(Function(i) CInt(i.Tag) = index).Selected = True
        ' Only FSingleEdit is expected: a loaded entry opens in the editor without the send-mode
        ' question.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(f)
                                                     If f.Name = "FSingleEdit" Then Find(Of TextBox)(f, "txtName").Text = "Service desk"
                                                 End Sub))
        ' A loaded user renamed in the users page as a user does it (the page selects the first row; a
        ' click on a row sets the buttons).
        Dim userView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim users As ListView = Find(Of ListView)(userView, "lstUser")
        users.SelectedItems.Clear()
        ' The second row.
        users.Items(1).Selected = True
        Dim edit As Button = Find(Of Button)(userView, "btnEdit_AcsD")
        ' Selecting a row in code raises no click, so the page's SetButtonsEnabled is called late
        ' bound through CObj, as the click would call it; this needs Option Strict Off.
        CObj(userView).SetButtonsEnabled()
        Assert.True(edit.Enabled)
        ' Controls.Find(...)(0) takes the first match of the name box in the user editor.
        Answering(Sub() edit.PerformClick(), Sub(f) f.Controls.Find("txtUserName", True)(0).Text = "robert")
        ' The other user stays as loaded, the count keeps both users, and the edited one can be edited again.
        Assert.NotEqual(users.Items(1).Text, users.Items(0).Text)
        Assert.StartsWith("2 /", Find(Of Label)(userView, "lblUserItemCount").Text)
        Assert.True(edit.Enabled)
        ' Menu states are refreshed as the window does after an edit, before WriteDevice is called
        ' directly.
        view.SetMenuEnabled()
        ' Inside Answering because the write may show dialogs that need to be closed.
        Answering(Sub() Assert.True(view.WriteDevice()))

        ' The write sends the auth settings too, and the device answers them when opened again.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal({"alice", "robert"}, UserNames(reopened))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialsGivenAnEmailAddressAndAFaxNumberAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim dials As ListView = Find(Of ListView)(abbrView, "lstDial")
        ' Two free numbers (the stand-in holds 1 to 3): each first asks its send mode, then the speed-dial
        ' editor shows that mode's destination page, where the user names it and types the destination.
        ' The send mode offers what the device supports: the stand-in's model reports fax as one with fax does.
        view.TargetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = True
        ' Each anonymous entry pairs a free collection index with its send mode, its name and the
        ' box its destination page uses. The three loaded entries sit at indexes 0 to 2, so
        ' indexes 3 and 4 are the first two free slots.
        For Each entry In {New With {.Index = 3, .Mode = "Email", .Name = "Lab mail", .Box = "txtAddress", .Value = "lab@example.com"},
                           New With {.Index = 4, .Mode = "Fax", .Name = "Lab fax", .Box = "txtNumber", .Value = "0123456789"}}
            dials.SelectedItems.Clear()
            dials.Items.Cast(Of ListViewItem).Single(Function(i) CInt(i.Tag) = entry.Index).Selected = True
            ' For a free entry the send-mode question comes first, then the editor for that mode.
            Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                                  Sub(dialog)
                                                                      If dialog.Name = "FSelectMode" Then
                                                                          ' The radio name is built from the mode:
                                                                          ' rdoEmail_Acs or rdoFax_Acs.
                                                                          Find(Of RadioButton)(dialog, "rdo" & entry.Mode & "_Acs").Checked = True
                                                                      Else
                                                                          Find(Of TextBox)(dialog, "txtName").Text = entry.Name
                                                                          ' The destination box named by the entry must exist
                                                                          ' exactly once in the editor.
                                                                          Assert.Single(dialog.Controls.Find(entry.Box, True)).Text = entry.Value
                                                                      End If
                                                                  End Sub))
        Next
        view.SetMenuEnabled()
        Answering(Sub() Assert.True(view.WriteDevice()))

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim abbrs As CAbbrCollection = reopened.TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail", "Lab fax"}, Registered(abbrs))
        ' Indexes 3 and 4 are the two entries added above, each read back with its own mode's
        ' settings.
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("Fax", abbrs(4).SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("0123456789", abbrs(4).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
    End Sub

    <Fact>
    Public Sub SecondNetworksSpeedDialEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        ' The device uses its second network (VLAN): the load reads its address book, and its page lists it.
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialTypeVLAN, "MfpAbbrSettingVLAN")
        Dim index As Integer = view.TargetDevice.DeviceDataVLAN.Address.AbbrCollection.Cast(Of CAbbr).ToList().FindIndex(Function(a) a.Name = "Lab")
        Dim dials As ListView = Find(Of ListView)(page, "lstDial")
        dials.SelectedItems.Clear()
        dials.Items.Cast(Of ListViewItem).Single(Function(i) CInt(i.Tag) = index).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                 Sub(f) Find(Of TextBox)(f, "txtName").Text = "Lab desk"))
        view.SetMenuEnabled()
        Answering(Sub() Assert.True(view.WriteDevice()))

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Only the renamed entry is registered on the second network, and the main list below is
        ' unchanged, so the write kept the two networks apart.
        Assert.Equal({"Lab desk"}, Registered(reopened.TargetDevice.DeviceDataVLAN.Address.AbbrCollection))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub SecondNetworksUserEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserTypeVLAN, "MfpUserSettingVLAN")
        Dim users As ListView = Find(Of ListView)(page, "lstUser")
        ' The second network's row is found by the name in column 1, not by its position.
        Dim row As ListViewItem = users.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "carol")
        users.SelectedItems.Clear()
        row.Selected = True
        ' The user editor is FEdit, unlike the speed-dial editor FSingleEdit.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                          Sub(f) Find(Of TextBox)(f, "txtUserName").Text = "carla"))
        view.SetMenuEnabled()
        Answering(Sub() Assert.True(view.WriteDevice()))

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Contains("carla", reopened.TargetDevice.DeviceDataVLAN.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
        ' The main network's users are untouched by the second network's edit.
        Assert.Equal({"alice", "bob"}, UserNames(reopened))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnItsPageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first free key (the stand-in holds keys 1 and 2): its mouse-up turns
        ' the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' Column 2 holds the key name; the third key is empty, so it is free.
        Assert.Equal({"Scan to sales", "Scan to share", ""}, keys.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        keys.Items(2).Selected = True
        ' Control.OnMouseUp is protected, so it is called through reflection; virtual dispatch
        ' runs ListView's override and the MouseUp handlers the page has hooked. The arguments are
        ' a left button, one click, at (4, 4), with no wheel movement.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then 035's editor, where the user names it and
        ' types the address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      ' The editor's inputs are PsaInputText controls; the
                                                                      ' address box lives inside the UCtlEmail control and
                                                                      ' is searched for there.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        ' Written through the window's Write button, as a user does it, rather than through
        ' WriteDevice.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Index 2 is the third key, the free one clicked above.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(2)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub SecondNetworksProgramKeyMadeOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressProgramTypeVLAN, "MfpProgramKeySettingVLAN")
        ' The second network holds no key: the user clicks the first, whose mouse-up turns the buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' The first key of the second network, which holds no keys yet.
        keys.Items(0).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab key"
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim key As CProgramKey = reopened.TargetDevice.DeviceDataVLAN.Address.ProgramKeyCollection(0)
        Assert.Equal("Lab key", key.Name)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' The main network's first key keeps its loaded name, so the second network's write did
        ' not touch it.
        Assert.Equal("Scan to sales", reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(0).Name)
    End Sub

    <Fact>
    Public Sub TitleEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressTitleType, "MfpTitleSetting")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        ' Column 2 of the title list shows the subject title.
        Assert.Equal("Scan from office", list.Items(0).SubItems(2).Text)
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        ' The edit targets the second title, index 1.
        Assert.Equal({"FSubjectEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Scan from lab"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(1)
            Assert.Equal("Scan from lab", .SubjectTitle)
            ' IsEntry shows that slot 1 now holds a registered title.
            Assert.True(.IsEntry)
        End With
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnTheirPageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim list As ListView = Find(Of ListView)(page, "lstData")
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    ' Prefix and suffix are edited together in a single
                                                    ' dialog.
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' Row 0 maps to index 0 of both the prefix list and the suffix list.
            Assert.Equal("9", .PrefixSettingList(0).Prefix)
            Assert.Equal("*", .SuffixSettingList(0).Suffix)
        End With
    End Sub

    <Fact>
    Public Sub PageNameEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressPageName, "MfpPageNameSetting")
        Find(Of ListView)(page, "lstTitle").Items(0).Selected = True
        Assert.Equal({"FPageNameEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                  Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtPageName").Text = "Scans"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The first page name is read back from the device.
        Assert.Equal("Scans", reopened.TargetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(0).Name)
    End Sub

    <Fact>
    Public Sub ServerGroupEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthServerGroupInfo, "MfpServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstServerGroupInfo")
        ' Column 2 of the server group list shows the group name.
        Assert.Equal("Head office", list.Items(0).SubItems(2).Text)
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        Assert.Equal({"FEditServerGroup"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                     Sub(dialog) Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Main office"))
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        ' The second edit's dialog names are not checked; only the saved values below are.
        Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                  Sub(dialog)
                      Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Branch"
                      ' SelectedValue picks the item by its value, so the combo box is bound to a
                      ' value member.
                      Find(Of ComboBox)(dialog, "cmbServerSelect1").SelectedValue = "2"
                      Find(Of RadioButton)(dialog, "rdoRoundRobinDisable").Checked = True
                  End Sub)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim groups As List(Of Parameter.CServerGroupInfo) = reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Cast(Of Parameter.CServerGroupInfo).ToList()
        ' Both groups are read back in list order with their new names.
        Assert.Equal({"Main office", "Branch"}, groups.Select(Function(g) g.ServerGroupName))
        ' The first group keeps its loaded server choice "1", while the second has the "2" chosen
        ' above.
        Assert.Equal({"1", "2"}, groups.Select(Function(g) g.ServerSelect1))
        Assert.Equal("RoundRobinDisable", groups(1).ServerGroupConnectSetting)
    End Sub

    <Fact>
    Public Sub IcCardServerGroupEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthICCServerGroupInfoList, "MfpICCServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        Assert.Equal("Card servers", list.Items(0).SubItems(2).Text)
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        ' On this page the edit button is btnEdit_Acs, without the D suffix.
        Assert.Equal({"FEditIccServerGroup"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                        Sub(dialog) Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Card readers"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(0)
            Assert.Equal("Card readers", .ServerGroupName)
            ' ServerSelect1 was not touched in the editor and survives the write with its loaded
            ' value.
            Assert.Equal("1", .ServerSelect1)
        End With
    End Sub

    <Fact>
    Public Sub IcCardServerGroupDeletedOnItsPageIsGoneFromTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthICCServerGroupInfoList, "MfpICCServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        ' Called as a row click would call it, which enables Delete.
        CObj(page).SetButtonsEnabled()
        ' The user deletes the loaded group and answers Yes.
        Answering(Sub() Find(Of Button)(page, "btnDelete_Acs").PerformClick())
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The slot stays in the list but no longer holds an entry.
        Assert.False(reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(0).IsEntry())
    End Sub

    <Fact>
    Public Sub ServerSettingsAreOfferedForDeviceAndServerAuthWithTracksOnWithTheUser()
        ' The device and server authentication with account tracks on with the user authentication.
        Dim setting As New CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndServer"
        setting.TrackMode.TrackType = "OnWithUserAuthentication"
        ' No device or window is needed: the parameter info is built from NewPlugin's management
        ' info, m_Folder for both folder arguments, and an empty V7.1 device.
        Dim info As New GUI.CParameterInfo(NewPlugin().TargetDeviceManagementInfo, "Plugin035Tests", m_Folder, m_Folder, New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice)

        Assert.True(info.IsServerSetting(setting))
    End Sub

    <Fact>
    Public Sub SimpleServerGroupEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthSimpleServerGroupInfoList, "MfpSimpleServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        ' Column 2 of the simple server group list shows the group name.
        Assert.Equal("Branch office", list.Items(0).SubItems(2).Text)
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        Assert.Equal({"FEditSimpleServerGroup"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                           Sub(dialog) Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Branch servers"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' The reopened window is not kept; its data is read directly.
        With Open(NewPlugin()).TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(0)
            Assert.Equal("Branch servers", .ServerGroupName)
            Assert.Equal("1", .ServerSelect1)
        End With
    End Sub

    <Fact>
    Public Sub IcCardServerEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthICCServerGroupServerInfoList, "MfpICCServerGroupServerInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        list.SelectedItems.Clear()
        ' The second row, index 1, which the assertions below read back.
        list.Items(1).Selected = True
        Assert.Equal({"FEditIccServerGroupServer"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                              Sub(dialog)
                                                                  Find(Of TextBox)(dialog, "txtServerAddress").Text = "card2.example.test"
                                                                  ' Choosing rdoOther saves the server kind as
                                                                  ' "Other".
                                                                  Find(Of RadioButton)(dialog, "rdoOther").Checked = True
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(1)
            Assert.True(.IsEntry())
            Assert.Equal("card2.example.test", .ServerAddress)
            Assert.Equal("Other", .ServerKind)
        End With
    End Sub

    <Fact>
    Public Sub SimpleServerGroupServerEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthSimpleServerGroupServerInfoList, "MfpSimpleServerGroupServerInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        ' Columns 2 and 3 of the first row hold the server kind and the server address.
        Assert.Equal({"Windows server", "branch1.example.test"}, {list.Items(0).SubItems(2).Text, list.Items(0).SubItems(3).Text})
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        Assert.Equal({"FEditSimpleServerGroupServer"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                                 Sub(dialog)
                                                                     Find(Of TextBox)(dialog, "txtServerAddress").Text = "branch2.example.test"
                                                                     Find(Of RadioButton)(dialog, "rdoOther").Checked = True
                                                                 End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        With Open(NewPlugin()).TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(0)
            Assert.True(.IsEntry())
            Assert.Equal("branch2.example.test", .ServerAddress)
            Assert.Equal("Other", .ServerKind)
        End With
    End Sub

    <Fact>
    Public Sub LocalFileExportedFromTheWindowSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        ' File > Export, as the program's Device > Save as local file then takes the file.
        Dim exported As String = Path.Combine(Path.GetTempPath(), "Plugin035Tests" & Guid.NewGuid().ToString("N") & ".bin")
        m_Files.Add(exported)
        ' The callback types the path into each dialog; dialogs without an editable combo box are
        ' unaffected.
        Answering(Sub() ClickMenu(view, "MenuItem_0_4"), Sub(dialog) TypeFileName(dialog, exported))

        ' Reads the export with its key and writes saved.dat into the data folder, the file that
        ' NewPlugin("saved.dat") opens below.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A file that holds another model (another plug-in's export) is refused.
        Dim other As DRADEVIO.bt.psa.v4.BackupV71.CCommonBackupContainer = DRADEVIO.bt.psa.v4.BackupV71.CBackupDataFactory.LoadFromFileWithCrypto(exported, CryptoKey)
        ' Only the header's model id is changed to a different value, and the file is saved back
        ' with the same key, so the model id is all that makes the file different.
        other.FileHeader.SysObjectID = "1.3.6.1.4.1.18334.1.1.1.2.1.170.1"
        Assert.True(DRADEVIO.bt.psa.v4.BackupV71.CBackupDataFactory.SaveWithCryptoTo(other, exported, CryptoKey))
        ' The plug-in refuses a file whose header names another model.
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' This window loads from saved.dat and not from the device.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        ' The users match those of the window that exported the file.
        Assert.Equal(UserNames(view), UserNames(opened))
    End Sub

    ''' <summary>Answers a file dialog (Mono's: the file name box is its editable combo box) with a path.</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        ' Every editable (DropDown) combo box in the dialog gets the path; a dialog without one is
        ' left as it is.
        For Each box As ComboBox In AllControls(dialog).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            box.Text = fileName
        Next
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Depth first through all nested containers.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Private Shared Sub ClickMenu(ByVal view As FDeviceView, ByVal name As String)
        ' Declared as Nothing first, so the lambda assigned next can call itself through the
        ' variable while it walks each item's DropDownItems.
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        ' The name must match exactly one item anywhere in the menu tree.
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        item.PerformClick()
    End Sub

    <Fact>
    Public Sub AddressBookImportedFromABackupFileWithItsKeyAndRefusedWithAWrongKey()
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        ' In the temp folder itself, which stays: Mono's file dialog keeps the folder of the file it last opened.
        Dim backup As String = Path.Combine(Path.GetTempPath(), "Plugin035Tests" & Guid.NewGuid().ToString("N") & ".bin")
        m_Files.Add(backup)
        ' Exported under a key of its own, different from CryptoKey, so the import has to ask for
        ' it.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, backup, "backup-key"))
        ' The rename is made in the window's memory only, so a successful import visibly undoes
        ' it.
        view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).First(Function(a) a.Name = "Support").Name = "Service desk"

        ' A wrong key: the file is not read, the window keeps its data.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                                                 Sub(dialog)
                                                     TypeFileName(dialog, backup)
                                                     If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "wrong"
                                                 End Sub)
        Assert.Contains("FInputCryptoKey", asked)
        ' The rename is still present, so the failed import changed nothing.
        Assert.Contains("Service desk", Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))

        ' Its key: the address book of the file is the window's again.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                  Sub(dialog)
                      TypeFileName(dialog, backup)
                      If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                  End Sub)
        ' The import replaced the in-memory address book with the file's, and the rename is gone.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub AuthSettingsOfABackupFileAreRestoredToTheDeviceThroughTheWizard()
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim backup As String = Path.Combine(Path.GetTempPath(), "Plugin035Tests" & Guid.NewGuid().ToString("N") & ".bin")
        m_Files.Add(backup)
        ' Exported under its own key, as in the import test.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, backup, "backup-key"))

        ' File > Restore auth settings: the file, its key, then the wizard's confirm and result pages.
        ' The restore turns the device's auth off, deletes its users and tracks, then writes those of the file.
        Dim results As New List(Of String)
        ' results gathers lblResult_No from each dialog answered; the assertions below expect
        ' exactly one.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                 Sub(dialog)
                                                     TypeFileName(dialog, backup)
                                                     If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                                                     results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))
                                                 End Sub)
        ' Skip from FInputCryptoKey ignores however many file dialogs came before it, then
        ' requires the key prompt followed by the wizard's two pages.
        Assert.Equal({"FInputCryptoKey", "AuthRestoreWizard", "AuthRestoreWizard"}, asked.Skip(asked.IndexOf("FInputCryptoKey")))
        ' Exactly one result label was seen, and its text is not the write-error message.
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), Assert.Single(results))

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The users and tracks equal those in the file, so deleting and then writing left the same
        ' set on the device.
        Assert.Equal({"alice", "bob"}, UserNames(reopened))
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub ChangeAuthModeWizardWritesTheChosenModeFromTheProgramsAuthTemplates()
        ' The program's auth templates (Systemdata\Template\Template.xml beside the data folder, as its
        ' first start copies them): the first builds user authentication, the second user authentication
        ' with account tracks.
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        ' The data folder moves to m_Folder\Data\, so m_Folder\Template sits beside it, where the
        ' templates are read from.
        plugin.DataFolderPath = Path.Combine(m_Folder, "Data") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(plugin.DataFolderPath)
        Directory.CreateDirectory(Path.Combine(m_Folder, "Template"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template.xml"), Path.Combine(m_Folder, "Template", "Template.xml"))
        Dim view As FDeviceView = Open(plugin)
        ' The mode the device loads with, before the wizard changes it.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, view.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)

        ' File > Change auth mode: the mode page, where user authentication alone is chosen, then the write-start page.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_7"),
                                                 Sub(dialog)
                                                     ' Only the page that has lstAuthTemplate is
                                                     ' affected; each item's Tag holds its mode, and
                                                     ' exactly one template must have the chosen mode.
                                                     For Each list As ListView In dialog.Controls.Find("lstAuthTemplate", True)
                                                         Assert.Single(list.Items.Cast(Of ListViewItem), Function(i) CAuthSetting.EAuthModeSimple_MideVan.UserAuth.Equals(i.Tag)).Selected = True
                                                     Next
                                                 End Sub)
        ' Both wizard pages are passed with their default button.
        Assert.Equal({"FWizardMain", "FWizardMain"}, asked)

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The device now reports the mode that was chosen.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuth, reopened.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        ' The public user written with the new mode is the device's public user, not one more user.
        Assert.Equal({"alice", "bob"}, UserNames(reopened))
    End Sub

    <Fact>
    Public Sub UserAddedInItsPageTakesTheTemplateChosenOpensInItsEditorAgainAndIsWritten()
        ' The program's user templates (Systemdata\Template\Template.xml beside the data folder): the
        ' second limits the total prints to 500.
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        plugin.DataFolderPath = Path.Combine(m_Folder, "Data") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(plugin.DataFolderPath)
        ' The templates file is written by Save before Open, so the plug-in reads these templates
        ' when the window loads.
        Dim templates As PluginDefine.Template.CTemplate = PluginDefine.Template.CTemplate.CreateInstance(Path.Combine(m_Folder, "Template", "Template.xml"))
        ' Standard is added first, so Limited is the second entry, the one selected as Items(1)
        ' below.
        templates.UserTemplateListV50.Add(New PluginDefine.Template.CUserSettingTemplateV50 With {.TemplateName = "Standard", .IsDefault = True})
        Dim limited As New PluginDefine.Template.CUserSettingTemplateV50 With {.TemplateName = "Limited"}
        limited.Template.AuthUserSetting.TotalPrint.IsLimitOn = True
        ' LimitValue is set as a number; the new user's Limit is read back as the string "500".
        limited.Template.AuthUserSetting.TotalPrint.LimitValue = 500
        templates.UserTemplateListV50.Add(limited)
        templates.Save()
        Dim view As FDeviceView = Open(plugin)

        ' The users page's Add: the template list, where Limited is chosen, then the user's editor.
        Dim userView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(userView, "btnAdd_AcsD").PerformClick(),
                                                 Sub(dialog)
                                                     Select Case dialog.Name
                                                         Case "FList"
                                                             Find(Of ListView)(dialog, "lstTemplate").Items(1).Selected = True
                                                         Case "FEdit"
                                                             Find(Of TextBox)(dialog, "txtUserName").Text = "carol"
                                                             ' The password is typed into the inner txtData box
                                                             ' of the UCtlInputText control.
                                                             Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlPassword").Controls("txtData").Text = "carol-pass"
                                                     End Select
                                                 End Sub)
        Assert.Equal({"FList", "FEdit"}, asked)
        ' The new user is listed before any write.
        Assert.Contains("carol", Find(Of ListView)(userView, "lstUser").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        Dim carol As CUserInfo = view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "carol")
        Assert.True(carol.AuthUserSetting.TotalPrint.IsLimitOn)
        Assert.Equal("500", carol.AuthUserSetting.TotalPrint.Limit)
        Assert.Equal("carol-pass", carol.AuthUserSetting.Password)
        ' The new row opens in its editor again before the write, where the user gives carol a mail address.
        Dim users As ListView = Find(Of ListView)(userView, "lstUser")
        users.SelectedItems.Clear()
        users.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "carol").Selected = True
        ' The new user opens again in its editor while still unwritten.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(f) Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(f, "uctlMailAddress").Controls("txtData").Text = "carol@example.com"))
        view.SetMenuEnabled()
        Answering(Sub() Assert.True(view.WriteDevice()))

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The new user comes after the loaded ones.
        Assert.Equal({"alice", "bob", "carol"}, UserNames(reopened))
        With reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "carol").AuthUserSetting
            Assert.Equal("500", .TotalPrint.Limit)
            Assert.Equal("carol@example.com", .Address)
        End With
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        ' A card user of one card type, while the device below uses another.
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' Paste rules are checked without a device server; the other arguments are Nothing, and
        ' exactly one user must be pasteable.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The pasted user's card data is emptied.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The copied user keeps all three values, so the paste did not change the item held as
        ' copied.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub TrackAddedInItsPageOpensInItsEditorAgainAndIsWrittenBesideTheLoadedOnes()
        ' The program's track templates (Systemdata\Template\Template.xml beside the data folder).
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        plugin.DataFolderPath = Path.Combine(m_Folder, "Data") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(plugin.DataFolderPath)
        Dim templates As PluginDefine.Template.CTemplate = PluginDefine.Template.CTemplate.CreateInstance(Path.Combine(m_Folder, "Template", "Template.xml"))
        templates.TrackTemplateListV50.Add(New PluginDefine.Template.CTrackSettingTemplateV50 With {.TemplateName = "Standard", .IsDefault = True})
        ' Saved before Open so that the tracks page offers this default template.
        templates.Save()
        Dim view As FDeviceView = Open(plugin)

        ' The tracks page's Add: the template list, then the track's editor.
        Dim trackView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' FList is passed by its default button with whatever it has selected; the callback only
        ' fills in the editor.
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(trackView, "btnAdd_AcsD").PerformClick(),
                                                 Sub(dialog)
                                                     If dialog.Name = "FEdit" Then Find(Of TextBox)(dialog, "txtTrackName").Text = "Design"
                                                 End Sub)
        Assert.Equal({"FList", "FEdit"}, asked)
        ' The new row opens in its editor again before the write, where the user renames it Studio.
        Dim tracks As ListView = Find(Of ListView)(trackView, "lstTrack")
        tracks.SelectedItems.Clear()
        ' The unwritten track is found by its name, not by its row.
        tracks.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Design").Selected = True
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(f) Find(Of TextBox)(f, "txtTrackName").Text = "Studio"))
        view.SetMenuEnabled()
        Answering(Sub() Assert.True(view.WriteDevice()))

        ' The loaded tracks stay; the new one is created beside them.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The loaded tracks keep their order, and the new one follows them.
        Assert.Equal({"Office", "Lab", "Studio"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub TrackGivenAPermissionAndALimitInItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim trackView As Form = ShowFunction(view, CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Dim list As ListView = Find(Of ListView)(trackView, "lstTrack")
        ' ToList takes a snapshot first, because unselecting items while enumerating SelectedItems
        ' would change that collection.
        list.SelectedItems.Cast(Of ListViewItem).ToList().ForEach(Sub(i) i.Selected = False)
        list.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Lab").Selected = True
        ' The user lets Lab scan in black and white only and gives it a total output limit of 300.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              ' The scan permission combo box inside
                                              ' UCtlListSelect is set by value.
                                              Find(Of ComboBox)(Find(Of GUI.Setting.Authentication.UserControl.UCtlListSelect)(dialog, "uctlScan"), "cmbData").SelectedValue = "BlackOnly"
                                              ' ctlTotal inside the limit control holds the total
                                              ' output limit: its check box turns the limit on,
                                              ' and its single TextBox takes the value.
                                              Dim total As Control = Find(Of GUI.Setting.Authentication.UserControl.UCtlLimitSettingAll)(dialog, "uctlLimit").Controls("ctlTotal")
                                              Find(Of CheckBox)(total, "chkSetting_Acs").Checked = True
                                              total.Controls.OfType(Of TextBox).Single().Text = "300"
                                          End Sub))
        Answering(Sub() Assert.True(view.WriteDevice()))

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Single(Function(t) t.TrackSetting.TrackName = "Lab").TrackSetting
            ' EnableScan2 holds the scan permission that was set in the editor.
            Assert.Equal("BlackOnly", .FunctionLimit.EnableScan2)
            Assert.True(.TotalPrint.IsLimitOn)
            Assert.Equal("300", .TotalPrint.Limit)
        End With
    End Sub

    <Fact>
    Public Sub SpeedDialsOfAnOldDeviceAreAddedToTheFreeNumbersAndWritten()
        ' The old device (stubs/OldDeviceImport): a PI3502 at 127.0.0.1 whose export holds two entries.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        ' The import reads a folder named by the device's IP address, with a login file holding
        ' the password the import asks for.
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        ' Rows are tab separated with 16 fields each; the third and fourth fields hold the address
        ' and the name that end up registered.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "PI3502_Abbr.txt"),
                          String.Join(vbTab, {"1", "", "old@example.com", "Old office", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf &
                          String.Join(vbTab, {"2", "", "desk@example.com", "Old desk", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf)
        ' The import takes its folder from this process-wide variable, which is cleared in Finally
        ' so it does not leak into other tests.
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            Dim view As FDeviceView = Open(NewPlugin())
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         Select Case dialog.Name
                                                             Case "frmSelectDevice"
                                                                 ' The device is given by IP address instead of being
                                                                 ' picked from a list.
                                                                 Find(Of RadioButton)(dialog, "rdoInputIp").Checked = True
                                                                 Find(Of ComboBox)(dialog, "cmbSelectOLDDevice").SelectedItem = "PI3502"
                                                                 Find(Of TextBox)(dialog, "txtIPAddr").Text = "127.0.0.1"
                                                             Case "frmInputPassword"
                                                                 ' A PsaTextBox, whose Text (Shadows) is its inner box's.
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtPassWord_Acs", True))).Text = "secret"
                                                             Case "frmSelectABURecord"
                                                                 ' All rows are selected and btnSelect is clicked
                                                                 ' from inside the callback.
                                                                 For Each item As ListViewItem In Find(Of ListView)(dialog, "lstRecord").Items
                                                                     item.Selected = True
                                                                 Next
                                                                 Find(Of Button)(dialog, "btnSelect").PerformClick()
                                                         End Select
                                                     End Sub)
            ' frmImportFileSelecter needs no input; its default button is enough.
            Assert.Equal({"frmSelectDevice", "frmInputPassword", "frmImportFileSelecter", "frmSelectABURecord"}, asked)
            ' The registered entries stay; the old ones fill the first free numbers.
            Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
            ' The write stays inside Try, so the variable is still set while the import's data is
            ' written.
            Answering(Sub() Assert.True(view.WriteDevice()))
        Finally
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The reopened device has the imported entries after the loaded ones.
        Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub BulkCopySourceTaskGivesFunctionPlugin119TheDeviceAsV30()
        ' As function plug-in 119 takes the source device: the plug-in's GetBulkCopySourceDeviceLoadTask,
        ' run from a window's message loop, starting from the device's local file of its first load.
        Dim plugin As CDenebRENNEVOPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' The export and SaveLocalFile put source.bin into the data folder; setting LocalFileName
        ' makes the task start from it.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "source.bin"), CryptoKey))
        plugin.TargetDeviceManagementInfo.LocalFileName = "source.bin"
        Dim task As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask = plugin.GetBulkCopySourceDeviceLoadTask("bulkcopy.log")

        ' A separate timer, because FSSLNone is closed by setting its DialogResult, which closes a
        ' modal form, rather than by a default button.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each open As DRADEVIO.bt.psa.v4.SdkLibV71.Gui.FSSLNone In Application.OpenForms.OfType(Of DRADEVIO.bt.psa.v4.SdkLibV71.Gui.FSSLNone)().ToList()
                                        open.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        ' The task's parent window, kept out of the taskbar and disposed through m_Views.
        Dim parent As New Form With {.ShowInTaskbar = False}
        m_Views.Add(parent)
        task.Parent = parent
        answer.Start()
        Try
            ' Runs synchronously on this thread; the timer ticks while any dialog's modal loop
            ' runs.
            task.Execute()
        Finally
            answer.Stop()
            answer.Dispose()
        End Try

        Assert.True(task.ExecuteResult)
        ' Exactly one V3.0 device is expected among the task's converted data.
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = task.DeviceDataList.OfType(Of DRADEVIO.bt.psa.v3.DataObjectV30.CDevice)().Single()
        ' Empty names are filtered out, so only named entries are compared.
        Assert.Equal({"Sales", "Support", "Accounts"}, v30.DeviceDataB02.Address.AbbrCollection.Cast(Of DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)))
    End Sub

End Class
