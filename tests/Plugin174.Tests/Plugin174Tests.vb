' Tests drive the plug-in's device window end to end against a device server run in process from a
' copy of device-v67.xml in a temporary folder made for each test. The constructor copies the file
' and starts the server. A test builds a plug-in with NewPlugin, which captures the server's
' current port, and opens its window with Open, which answers the load dialogs through Answering
' while pumping messages until the device data arrive. Edits go through ShowFunction, Find and
' ClickMenu, then the write button. A fresh plug-in then reopens the device to check what was read
' back. WithTracks replaces the server, so it must run before the NewPlugin whose window should
' see it. Dispose frees the windows, stops the server and deletes the folder.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main

''' <summary>
''' Plug-in 174 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV67.Tests' device-v67.xml.
''' </summary>
Public Class Plugin174Tests
    Implements IDisposable

    ''' <summary>
    ''' Admin password that Open puts into the management info and that TypePassword types by
    ''' default; the refusal test passes a different one to see it turned down.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' The plug-in's key, also passed to ExportToFile and SaveLocalFile so files made here can be
    ''' read by a plug-in built with the same key.
    ''' </summary>
    Private Const CryptoKey As String = "plugin174-tests"
    ''' <summary>
    ''' A GUID in "N" format gives every test instance its own folder of 32 hex digits. xUnit builds
    ''' a new class instance for each test, so no two tests share files.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin174Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Replaced by WithTracks, so code must read it through the field each time and never keep an
    ''' earlier server.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every window a test opens is recorded here, so Dispose frees it even when an assertion fails
    ''' partway through.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The server works on this copy, never on the file beside the test binaries, so WithTracks
        ' can rewrite it and writes from one test cannot leak into another.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v67.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' NewPlugin takes the address from the server's Port property afterwards and does not
        ' assume this argument.
        m_Device.Start(0)
    End Sub

    ''' <summary>The stand-in again with account tracks on (device-v67.xml has users only, track mode None).</summary>
    Private Sub WithTracks()
        ' The running server is stopped and a new one built from the edited file. Only plug-ins
        ' made after this call, which read the new Port, talk to it.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        ' local-name() matches TrackType whatever namespace prefix the file uses. If the node is
        ' absent, SelectSingleNode returns Nothing and the test fails here on the null reference.
        data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "OnWithUserAuthentication"
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Windows go first, while the server still runs. The recursive delete then removes the device
    ''' copy and every file a test exported or saved into the folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CIT5Ph33Plugin
        ' All folders point into the test's folder, so whatever the plug-in writes is removed by
        ' Dispose. The data folder carries a trailing separator and the others do not; the
        ' template test relies on the data folder's position.
        Dim plugin As New CIT5Ph33Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin174Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' A function counts as operable if either check accepts it. Both receive the
            ' SysObjectId the management info holds at this point.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            ' Access is granted to every function, so no page or button is hidden for lack of
            ' permission.
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' Only the local-file test passes a name, and only a bare file name saved beforehand into
        ' the test folder. Without it the plug-in talks to the server.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        ' Assigned last, once the load list and permissions are complete.
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button.
    ''' </summary>
    Private Function Open(ByVal plugin As CIT5Ph33Plugin) As FDeviceView
        ' Set as the program sets it once ConfirmAdmin has passed. The window's first load still
        ' shows its own password dialog, which the answerer fills.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Getting the form does not load anything yet; the device is read when the window is
        ' shown.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Recorded before Show, so a load that times out or throws still leaves the window for
        ' Dispose.
        m_Views.Add(view)
        ' Show returns at once, so the loop below pumps messages; that lets both the window's
        ' loading and the answering timer's ticks run on this thread.
        Answering(Sub()
                      view.Show()
                      ' After at most 30 seconds the loop gives up, and the assertion below fails
                      ' instead of the test hanging.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog))
        ' TargetDevice stays Nothing when the load failed or the password was refused.
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Private Shared Sub TypePassword(ByVal dialog As Form, Optional ByVal typed As String = Password)
        ' Both the password box and its confirmation receive the same text. The search covers
        ' nested controls, and a dialog without these names is left untouched.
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
        ' Names of the dialogs answered, in the order answered. A dialog that stays open after its
        ' button is pressed is answered again and appears again.
        Dim asked As New List(Of String)
        ' Dialogs whose default button is being pressed. While a press is blocked inside a dialog
        ' it opened, the first dialog must not be picked again.
        Dim pressing As New HashSet(Of Form)
        ' A Windows Forms timer with a Tick event fires only on this thread's message loop. It
        ' ticks while a modal dialog's own loop runs, or while the caller pumps with DoEvents.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' OpenForms lists forms in the order they opened, so the last
                                   ' match is the topmost dialog. A dialog covered by one it
                                   ' opened drops out here once it is in the pressing set.
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   ' A dialog with no default button, or one disabled while
                                   ' another dialog is over it, is skipped on that tick. A dialog
                                   ' that never gets a default button stays open.
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       ' In the program-key test FSingleEdit is recorded twice.
                                       ' Its first answer makes the scan-settings button the
                                       ' default and pressing it opens FScanSetting; the next tick
                                       ' finds FSingleEdit again with OK as the default.
                                       asked.Add(form.Name)
                                       If answer IsNot Nothing Then answer(form)
                                       ' Posting the press lets the tick return. PerformClick
                                       ' blocks for as long as a dialog it opens stays up, and
                                       ' that new dialog, now last in OpenForms, is answered by
                                       ' later ticks.
                                       form.BeginInvoke(New Action(Sub()
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       ' Once the press returns, the form may be picked
                                                                       ' again if it is still open, as FSingleEdit is after
                                                                       ' its scan-settings step.
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        ' The timer starts before the action, since the action itself may block in a modal dialog.
        timer.Start()
        Try
            action()
        Finally
            ' Stopped and disposed even when the action throws, so no tick from this call reaches
            ' a later test.
            timer.Stop()
            timer.Dispose()
        End Try
        ' Only dialogs answered before the action returned are listed.
        Return asked
    End Function

    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        ' Entries with any other edit flag, such as deleted ones, are left out; names keep
        ' collection order. ToList takes a snapshot, so later edits do not change a result already
        ' taken.
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' The search covers every descendant. Assert.Single fails on zero or several matches.
        ' xUnit's IsType requires the exact type, so a control of a derived type also fails.
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Private Shared Function ShowFunction(ByVal view As FDeviceView, ByVal nodeType As CIT5Ph33PluginTypes.FunctionTreeNodeType, ByVal viewName As String) As Form
        ' The function tree is found by name on the main window.
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' Equals on the boxed enum matches only tags of the same enum type and value. Single fails
        ' if two nodes at any depth carry the same node type.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        ' Selecting raises the tree's handlers; DoEvents lets the page they open be created and
        ' shown before the MDI children are searched.
        Application.DoEvents()
        ' The page is matched by the simple name of its type. Single fails if the window holds two
        ' pages of that type.
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Pre-order, lazily: each node comes before its children, at every depth.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    Private Shared Function Column(ByVal list As ListView, ByVal index As Integer) As IEnumerable(Of String)
        ' Sub-item 0 is the item's own text, so index 2 is the third column. ToList fixes the rows
        ' as they are now.
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(index).Text).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        ' Must come before NewPlugin, which reads the new server's port.
        WithTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' Checks the device data the window loaded, before any page is shown.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        Dim abbrView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Take(3) compares only the first three rows, whatever rows follow them in the list.
        Assert.Equal({"Sales", "Support", "Accounts"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 2).Take(3))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 4).Take(3))
        Dim userView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' Contains, since the user list may hold further rows besides these two.
        Assert.Contains("alice", Column(Find(Of ListView)(userView, "lstUser"), 1))
        Assert.Contains("bob", Column(Find(Of ListView)(userView, "lstUser"), 1))
        Dim trackView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' Exact equality: the track list must hold these two rows and no others.
        Assert.Equal({"Office", "Lab"}, Column(Find(Of ListView)(trackView, "lstTrack"), 1))
    End Sub

    <Fact>
    Public Sub SystemInfoPageOpens()
        Dim view As FDeviceView = Open(NewPlugin())

        ' ShowFunction already asserts the page exists; Visible checks it is actually shown.
        Assert.True(ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.DeviceSystemType, "MfpDeviceInfo").Visible)
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnThePageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        ' The page for program keys shown through the function tree.
        Dim keyView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first (free) key: its mouse-up turns the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' Selection alone does not raise the handler the comment below needs.
        keys.Items(0).Selected = True
        ' OnMouseUp is protected, so it is called through reflection. It raises the list's MouseUp
        ' handlers as a real click would, with the left button, one click, at point (4, 4).
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then its editor, where the user names it, gives its address,
        ' turns its scan settings on (a key of the default monochrome model needs them) and presses OK (each
        ' button in turn made the dialog's default one, which the answering presses).
        Dim steps As New Queue(Of String)({"btnScanSetting_AcsD", "btnOK"})
        ' Trace: FSelectMode gets e-mail and its default button. FSingleEdit is filled and its
        ' default becomes the scan-settings button, which opens FScanSetting. That is enabled and
        ' closed. FSingleEdit comes back, is filled again, and OK becomes its default. A third
        ' FSingleEdit answer would find the queue empty and throw.
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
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
        ' Pins the whole path of dialogs, including FSingleEdit's second answer after the scan
        ' settings closed.
        Assert.Equal({"FSelectMode", "FSingleEdit", "FScanSetting", "FSingleEdit"}, asked)
        ' The write button is on the main window, not on the page; any confirmation it shows gets
        ' its default button.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A new plug-in reads the device again, so what is checked came back from the server, not
        ' from the window's memory.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The first key, the one selected on the page.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnThePageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pairView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim pairs As ListView = Find(Of ListView)(pairView, "lstData")
        ' The user picks the free second pair and gives it a prefix and a suffix.
        pairs.SelectedItems.Clear()
        pairs.Items(1).Selected = True
        ' Only the single-edit dialog appears; its default button saves the pair.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(pairView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' The first pair comes back as the device already held it and the second with the new
            ' values; the casts name the list element types.
            Assert.Equal({"0", "9"}, .PrefixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSetting).Select(Function(p) p.Prefix))
            Assert.Equal({"#", "*"}, .SuffixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSetting).Select(Function(p) p.Suffix))
        End With
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CIT5Ph33Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' A name the device does not hold: what opens is the file's.
        view.TargetDevice.DeviceDataB02.Address.AbbrCollection(1).Name = "Service desk"
        ' Exported with the plug-in's key, the key SaveLocalFile is given as the source key below.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' Saved under a second name with the same key on both sides, for a device of the plug-in's
        ' own model.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        ' No file is expected for the refused case; the test only checks that the call reports
        ' failure.
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' Opened from the saved file by name. Open still sets the password and waits for the
        ' device data.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        ' "Service desk" proves the data came from the file and not the server. The other names
        ' and the users are unchanged.
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal({"alice", "bob"}, opened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub LocalFileConvertsToEveryOlderFormatWithNoEmptySlot()
        ' As the host's all-format backup calls it, with the program's options (none saved yet): each
        ' slot holds a device, none is left empty.
        Dim plugin As CIT5Ph33Plugin = NewPlugin()
        ' The options file does not exist yet in the test folder, matching a program with no saved
        ' options.
        plugin.AppOptionInfo = PluginDefine.AppOption.CAppOption.CreateInstance(Path.Combine(m_Folder, "AppOption.xml"))
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' The source for the conversion below, exported with the plug-in's key.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' Every element of the converted result must be a device.
        Assert.All(plugin.ConvertToAllDataFormat(exported, CryptoKey), Sub(device) Assert.NotNull(device))
    End Sub

    <Fact>
    Public Sub EmptyTrackPasswordFailsThePasswordRuleWithoutAMinimumLength()
        ' The second argument is the string "0"; even so the empty password must be refused.
        Assert.False(Utility.CTrack.PasswordAgreementOk("", "0"))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CIT5Ph33Plugin = NewPlugin()
        ' Starting at True means the False assertion proves the call really assigned the result.
        Dim confirmed As Boolean = True
        ' Wrapped in Answering, so any message box ConfirmAdmin shows gets its default button and
        ' does not block the test.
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
                                                     ' The loop waits for the window to close itself,
                                                     ' which is the refusal, or for the 30-second limit.
                                                     Do While view.Visible AndAlso Date.Now < until
                                                         Application.DoEvents()
                                                     Loop
                                                 End Sub, Sub(dialog) TypePassword(dialog, "wrong"))
        ' At least one dialog must have been answered, so the refusal came from the password
        ' dialog and not from an earlier failure.
        Assert.NotEmpty(asked)
        Assert.False(view.Visible)
        Assert.Null(view.TargetDevice)
    End Sub

    <Fact>
    Public Sub EntryDeletedInTheWindowIsWrittenAndGoneWhenOpenedAgain()
        ' Must come before NewPlugin, which reads the new server's port.
        WithTracks()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The second row, which holds "Support" in the data this test opens.
        Find(Of ListView)(abbrView, "lstAbbr").Items(1).Selected = True
        Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick()
        ' The list already reflects the deletion before any write; the following rows move up.
        Assert.Equal({"Sales", "Accounts"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 2).Take(2))
        ' An enabled write button shows the window holds an unwritten change.
        Assert.True(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Registered leaves out deleted entries, so this also proves the deletion reached the
        ' device.
        Assert.Equal({"Sales", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub UserAddedFromATemplateAndUserEditedInTheirPageAreWrittenAndReadBack()
        WithTracks()
        Dim plugin As CIT5Ph33Plugin = NewPlugin()
        ' The program's templates are read from Template\Template.xml beside the data folder: the
        ' file the program ships, as its first start copies it there (its default user template).
        plugin.DataFolderPath = Path.Combine(m_Folder, "data") & Path.DirectorySeparatorChar
        ' The new data folder must exist before the plug-in uses it.
        Directory.CreateDirectory(plugin.DataFolderPath)
        Directory.CreateDirectory(Path.Combine(m_Folder, "Template"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template.xml"), Path.Combine(m_Folder, "Template", "Template.xml"))
        Dim view As FDeviceView = Open(plugin)
        Dim userView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' FList, the template choice, only has its default button pressed; FEdit is then filled
        ' for the new user.
        Assert.Equal({"FList", "FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnAdd_AcsD").PerformClick(),
                                                   Sub(dialog)
                                                       ' Any other dialog is left as it is and just gets
                                                       ' its default button.
                                                       If dialog.Name <> "FEdit" Then Return
                                                       Find(Of TextBox)(dialog, "txtUserName").Text = "carol"
                                                       ' Controls("txtData") looks only at direct children
                                                       ' by name and gives Nothing if there is none, so a
                                                       ' renamed box fails here.
                                                       Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlPassword").Controls("txtData").Text = "carol-pass"
                                                   End Sub))
        Dim list As ListView = Find(Of ListView)(userView, "lstUser")
        Assert.Contains("carol", Column(list, 1))
        ' IndexOf gives -1 when bob is missing, and Items(-1) then throws.
        list.Items(Column(list, 1).ToList().IndexOf("bob")).Selected = True
        ' Editing shows only FEdit, with no template list.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlPassword").Controls("txtData").Text = "bob-2026"
                                              Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlMailAddress").Controls("txtData").Text = "bob@example.com"
                                              ' His copy permission (one of the three-way ones the page lists; black and white only on the device) set to not permitted.
                                              Find(Of ComboBox)(Find(Of GUI.Setting.Authentication.UserControl.UCtlListSelect)(dialog, "uctlCopy"), "cmbData").SelectedValue = "Off"
                                          End Sub))
        ' The list fills each column from the entry: the user's address follows their name.
        Assert.Equal("bob@example.com", Column(list, 2)(Column(list, 1).ToList().IndexOf("bob")))
        ' Both the added user and the edited one are written in one go.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim users As List(Of CUserInfo) = reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).ToList()
        ' Each user is found by name, so the user order on the device does not matter.
        Assert.Equal("bob-2026", users.Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting.Password)
        Assert.Equal("Off", users.Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting.FunctionLimit.EnableCopy2)
        Assert.Equal("carol-pass", users.Single(Function(u) u.AuthUserSetting.UserName = "carol").AuthUserSetting.Password)
        ' The page of the reopened window must also show the written address in bob's row.
        Dim reopenedList As ListView = Find(Of ListView)(ShowFunction(reopened, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting"), "lstUser")
        Assert.Equal("bob@example.com", Column(reopenedList, 2)(Column(reopenedList, 1).ToList().IndexOf("bob")))
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' A user copied from a device that uses card authentication, with card data of one card
        ' type.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
        ' The target device uses card authentication with a different card type.
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' Assert.Single requires exactly one pasteable user; the other arguments are Nothing.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The pasted user's card data is cleared for the other card type.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The test expects pasting to work on a separate object, since the clipboard's user must
        ' keep all three values.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub UserOfATrackRenamedAndWrittenReadsItsNewNameAndTheWindowCanWrite()
        WithTracks()
        ' The track page is shown again on each call. The row whose second column holds the old
        ' name is selected, and FEdit gets the new name.
        Dim rename As Action(Of FDeviceView, String, String) =
            Sub(window, name, newName)
                Dim trackView As Form = ShowFunction(window, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
                ' Single fails if no row, or several rows, carry that name.
                Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = name).Selected = True
                Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                                  Sub(dialog) Find(Of TextBox)(dialog, "txtTrackName").Text = newName))
            End Sub
        Dim view As FDeviceView = Open(NewPlugin())
        ' Renamed on the first window, then written.
        rename(view, "Lab", "Lab2")
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' bob's track reads under its new name, and the window, with no user in error, can write an edit again.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal("Lab2", reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting.TrackName)
        ' A second rename in the reopened window must leave it able to write.
        rename(reopened, "Lab2", "Lab3")
        ' The write button only checks the window accepts the edit; the test does not write it.
        Assert.True(Find(Of Button)(reopened, "btnWrite_AcsD").Enabled)
    End Sub

    <Fact>
    Public Sub SpeedDialsOfAnOldDeviceAreAddedToTheFreeNumbersAndWritten()
        ' The old device (stubs/OldDeviceImport): a PI3502 at 127.0.0.1 whose export holds two entries.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        ' The folder is named by the old device's address and holds its login file and its export.
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        ' Two tab-separated records of sixteen fields each. The fourth field holds the names the
        ' list shows below, and the records end with CRLF.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "PI3502_Abbr.txt"),
                          String.Join(vbTab, {"1", "", "old@example.com", "Old office", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf &
                          String.Join(vbTab, {"2", "", "desk@example.com", "Old desk", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf)
        ' A process-wide variable, so the Finally below clears it for the tests that run after
        ' this one.
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            ' Inside the Try, so the variable is cleared even if restarting the server fails.
            WithTracks()
            Dim view As FDeviceView = Open(NewPlugin())
            Dim abbrView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
            ' The menu item opens the import; each of its dialogs is answered in turn.
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         Select Case dialog.Name
                                                             Case "frmSelectDevice"
                                                                 ' Input by address is chosen, then the model and the
                                                                 ' address whose folder was made above.
                                                                 Find(Of RadioButton)(dialog, "rdoInputIp").Checked = True
                                                                 Find(Of ComboBox)(dialog, "cmbSelectOLDDevice").SelectedItem = "PI3502"
                                                                 Find(Of TextBox)(dialog, "txtIPAddr").Text = "127.0.0.1"
                                                             Case "frmInputPassword"
                                                                 ' A PsaTextBox, whose Text (Shadows) is its inner box's.
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtPassWord_Acs", True))).Text = "secret"
                                                             Case "frmSelectABURecord"
                                                                 ' Both records are selected before the dialog's
                                                                 ' select button is clicked.
                                                                 For Each item As ListViewItem In Find(Of ListView)(dialog, "lstRecord").Items
                                                                     item.Selected = True
                                                                 Next
                                                                 Find(Of Button)(dialog, "btnSelect").PerformClick()
                                                         End Select
                                                     End Sub)
            ' Exactly these three dialogs, in this order.
            Assert.Equal({"frmSelectDevice", "frmInputPassword", "frmSelectABURecord"}, asked)
            ' The registered entries stay; the old ones fill the first free numbers, shown as added.
            Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 2).Take(5))
            ' The write happens while the variable is still set.
            Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Finally
            ' Nothing removes the variable from the process environment.
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After reopening, the imported names are registered entries on the device, after the
        ' three already there.
        Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Private Shared Sub ClickMenu(ByVal view As FDeviceView, ByVal name As String)
        ' Declared first, so the lambda below can call itself through the variable.
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        ' Walks every level of drop-downs; separators and other items that are not menu items are
        ' skipped by OfType.
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        ' Single fails if no item, or several items, carry the name.
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        ' Asserted first, so a disabled item fails with its name and is never clicked.
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

    ''' <summary>Answers a file dialog (Mono's: the file name box is its editable combo box) with a path.</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        ' Called on every dialog the answerer meets; dialogs with no editable combo box, such as
        ' the key dialog, are left alone.
        For Each box As ComboBox In Flatten(dialog).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            box.Text = fileName
        Next
    End Sub

    Private Shared Function Flatten(ByVal parent As Control) As IEnumerable(Of Control)
        ' Pre-order over all nested controls. The parameter type keeps this overload apart from
        ' the tree-node one.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    <Fact>
    Public Sub ChangeAuthModeWizardWritesTheNewMode()
        Dim view As FDeviceView = Open(NewPlugin())
        ' The device opens in user-authentication mode.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuth, view.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' The root node is selected directly; no single page type is expected here, so
        ' ShowFunction is not used.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthRootType.Equals(n.Tag))
        Application.DoEvents()
        ' The mode page lists the modes the device may change to; user authentication with account tracks is chosen.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_7"),
                                                 Sub(dialog)
                                                     ' Only dialogs holding the template list are
                                                     ' touched; the others just get their default button.
                                                     For Each list As ListView In dialog.Controls.Find("lstAuthTemplate", True)
                                                         ' Single requires exactly one row tagged with the
                                                         ' wanted mode.
                                                         list.Items.Cast(Of ListViewItem).Single(Function(i) CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack.Equals(i.Tag)).Selected = True
                                                     Next
                                                 End Sub)
        ' Contains, since other dialogs may come before and after the wizard.
        Assert.Contains("FWizardMain", asked)
        ' The window's data already holds the new mode before anything is written.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, view.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)

        ' Then a user edited in the same window is written.
        Dim userView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim users As ListView = Find(Of ListView)(userView, "lstUser")
        users.Items(Column(users, 1).ToList().IndexOf("bob")).Selected = True
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog) Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlPassword").Controls("txtData").Text = "bob-2026"))
        ' The new mode and the edited user are written together.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After reopening, the new mode must have reached the device.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, reopened.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        Assert.Equal("bob-2026", reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting.Password)
        ' The mode with users and tracks came with the wizard's count of users on the device.
        Assert.Equal("1", reopened.TargetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser)
    End Sub

    <Fact>
    Public Sub AddressBookImportedFromABackupFileWithItsKeyAndRefusedWithAWrongKey()
        Dim plugin As CIT5Ph33Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' Exported under a key other than the plug-in's, so the import must ask for it.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, backup, "backup-key"))
        Dim abbrView As Form = ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Find(Of ListView)(abbrView, "lstAbbr").Items(1).Selected = True
        ' Deleting "Support" first makes it visible whether the import replaced the window's
        ' address book.
        Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick()

        ' A wrong key: the file is not read, the window keeps its data.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                                                 Sub(dialog)
                                                     TypeFileName(dialog, backup)
                                                     If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "wrong"
                                                 End Sub)
        Assert.Contains("FInputCryptoKey", asked)
        ' Still deleted: with the wrong key the window's data was not replaced.
        Assert.Equal(CEnumDefine.EEditFlag.Deleted, view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Single(Function(a) a.Name = "Support").EditFlag)

        ' Its key: the address book of the file is the window's again.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                  Sub(dialog)
                      TypeFileName(dialog, backup)
                      If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                  End Sub)
        ' IsEntry keeps only the entries in use; "Support" is back among them.
        Assert.Equal({"Sales", "Support", "Accounts"}, view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.IsEntry).Select(Function(a) a.Name))
    End Sub

    <Fact>
    Public Sub AuthRestoreWritesTheBackupsAuthSettingsToTheDevice()
        ' A backup file taken with the plug-in's key.
        WithTracks()
        Dim plugin As CIT5Ph33Plugin = NewPlugin()
        Dim backedUp As FDeviceView = Open(plugin)
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' The backup holds the users and tracks of the device with tracks on.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(backedUp.TargetDevice, plugin.TargetDeviceManagementInfo, backup, CryptoKey))

        Dim view As FDeviceView = Open(NewPlugin())
        ' The user page is shown first; the menu item is clicked while it is shown.
        ShowFunction(view, CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' The backup file and its key, then the wizard: its confirm page, then its result page.
        Dim results As New List(Of String)
        ' The file dialog's Name is empty, hence the first "". The wizard is answered twice, once
        ' for its confirm page and once for its result page.
        Assert.Equal({"", "FInputCryptoKey", "AuthRestoreWizard", "AuthRestoreWizard"}, Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                                                             Sub(dialog)
                                                                                                 ' Every dialog gets the path typed, the key dialog
                                                                                                 ' gets the plug-in's key, and any result label's
                                                                                                 ' text is collected.
                                                                                                 TypeFileName(dialog, backup)
                                                                                                 If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = CryptoKey
                                                                                                 results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))
                                                                                             End Sub))
        ' Assert.Single needs exactly one result label across all dialogs, and its text must
        ' differ from the write-error message.
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), Assert.Single(results))

        ' The device is read anew, after the restore was written.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The restore deletes the users and tracks and registers the backup's again.
        Assert.Equal({"alice", "bob"}, reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        ' Only registered tracks are compared.
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub ServerSettingsAreOfferedForDeviceAndServerAuthWithTracksOnWithTheUser()
        ' The device and server authentication with account tracks on with the user authentication.
        Dim setting As New CAuthSetting
        ' Device-and-server authentication, with tracks on together with user authentication.
        setting.AuthMode.AuthType = "DeviceAndServer"
        setting.TrackMode.TrackType = "OnWithUserAuthentication"
        ' The parameter info is built on a new, empty device and on a fresh plug-in's management
        ' info.
        Dim info As New GUI.CParameterInfo(NewPlugin().TargetDeviceManagementInfo, "Plugin174Tests", m_Folder, m_Folder, New DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)

        ' These settings alone must make the server settings be offered.
        Assert.True(info.IsServerSetting(setting))
    End Sub

End Class
