' Runs the plug-in's device window end to end against a device server started in this process from
' a per-test copy of an XML device file. Each test builds a plug-in with NewPlugin and opens its
' window with Open, which answers the password dialog and waits until the window has loaded the
' device. It then picks a page through ShowFunction, drives its editors inside Answering (whose
' timer fills in each modal dialog and presses its default button) and presses Write. A fresh
' plug-in and window are then opened to read back what the server now holds. The instance's temp
' folder, server and window list are shared by every helper, and Dispose clears them in that
' order. WithTracks replaces the server, so a test calls it before any NewPlugin.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Main

''' <summary>
''' Plug-in 176 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV613.Tests' device-v613.xml.
''' </summary>
Public Class Plugin176Tests
    Implements IDisposable

    ''' <summary>
    ''' The administrator password the admin check and the first load's dialog accept. Open stores
    ''' it on the management info, and TypePassword types it by default.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' The key the plug-in is given for its own files. The local-file test also exports and saves
    ''' with it, so both sides of that round trip use the same key.
    ''' </summary>
    Private Const CryptoKey As String = "plugin176-tests"
    ''' <summary>
    ''' One folder per instance, made unique by a GUID in "N" form (32 hex digits, no hyphens), so
    ''' runs never share files. It holds the device file, the plug-in's data, log and help folders,
    ''' the templates and any exported files.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin176Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Not ReadOnly because WithTracks stops this server and puts a new one, built from the edited
    ''' file, in its place.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every window Open creates is added here before it is shown, so Dispose still disposes it
    ''' when a later assertion or the load's time limit fails the test.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The server works on a copy in the test's own folder, so what one test writes never
        ' reaches the file in the build output that the other tests copy.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v613.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' Start is given 0 and the port actually used is read back from Port when NewPlugin builds
        ' the host address, so nothing here depends on a fixed port.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' The stand-in again with account tracks on (device-v613.xml has users only, track mode None),
    ''' and with a hard disk when asked (the auth restore needs one).
    ''' </summary>
    Private Sub WithTracks(Optional ByVal withHdd As Boolean = False)
        ' The running server was built from the file before the edit, so it is stopped and a new
        ' one is built from the saved file below.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        ' local-name() matches the TrackType element whatever namespace it is in. If the path
        ' finds nothing, SelectSingleNode returns Nothing and setting InnerText throws, which
        ' fails the test here.
        data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "OnWithUserAuthentication"
        If withHdd Then
            ' A device with a hard disk keeps user boxes (none here), which its load then reads.
            data.SelectSingleNode("//Option/Hdd/*[local-name()='Installed']").InnerText = "true"
            ' An empty UserBoxList is added with its List and Key attributes, so the device has
            ' the list with zero boxes in it rather than no list at all.
            Dim boxes As Xml.XmlElement = data.CreateElement("UserBoxList")
            boxes.SetAttribute("List", "BoxInfo")
            boxes.SetAttribute("Key", "BoxID")
            data.SelectSingleNode("/Device/Items").AppendChild(boxes)
        End If
        ' Saved over the same path, so the new server below reads the edited document.
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' The new server may listen on another port. A plug-in made before this call still points
        ' at the old address, which is why tests call WithTracks first.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Windows are disposed first and the server is stopped after them. The folder is deleted last,
    ''' recursively, because both the server and the plug-in keep their files in it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CIT5Ph42Plugin
        ' Only DataFolderPath is given a trailing separator; the log and help folders are the bare
        ' folder. The UserAndTrackAddedFromTemplatesAreWritten and
        ' ChangeAuthModeWizardWritesTheNewMode tests replace the data folder with a Data
        ' subfolder, so a Template folder can sit beside it.
        Dim plugin As New CIT5Ph42Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin176Tests"}
        ' Loopback plus the port read at this moment. If the server is replaced after this call,
        ' the plug-in keeps the old address.
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' Nothing means a network device. A name switches the management info to a local file, as
        ' LocalFileSavedAndOpenedAgainGivesTheSameData does with a bare file name saved in the
        ' test folder.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' CanOperate is true when either check allows the function. OrElse stops after
            ' CanOperateFunctionEx returns true, so CanOperateFunction is asked only when the
            ' first check says no.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            ' Every function is granted, so no page or menu item in the tests is hidden or
            ' disabled for lack of permission.
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' Assigned only after both lists are filled, so the plug-in never sees a partly built
        ' management info.
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button.
    ''' </summary>
    Private Function Open(ByVal plugin As CIT5Ph42Plugin) As FDeviceView
        ' Set as a passed admin check leaves it. The password dialog of the first load is still
        ' answered below with the same value.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Assert.IsType fails unless the form is exactly FDeviceView, and returns it already cast.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Recorded before Show, so a load that never finishes still leaves the window for Dispose.
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      ' Show starts the load, and this loop pumps messages with DoEvents for up to
                      ' 30 seconds so that both the load and the answering timer can run on this
                      ' thread. It stops as soon as TargetDevice is set.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog))
        ' After the time limit TargetDevice may still be Nothing, and the test fails here rather
        ' than at a later page lookup.
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>The first load asks for the administrator password, as a user types it.</summary>
    Private Shared Sub TypePassword(ByVal dialog As Form, Optional ByVal typed As String = Password)
        ' Both the password box and its confirm box are filled when present. Find searches nested
        ' controls, and a dialog with neither box is left as it is, so the answer can be passed
        ' for every dialog on the way.
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No"}
            For Each box As Control In dialog.Controls.Find(name, True)
                ' The typed text defaults to Password. WrongAdminPasswordIsRefused passes "wrong"
                ' to see the load refused.
                box.Text = typed
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the modal dialog on top (the last one opened): answer(form)
    ''' fills it in, then its default button is pressed. Returns the names of the dialogs answered.
    ''' </summary>
    Private Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        ' Names of the answered dialogs in the order they were answered, for example
        ' {"FSelectMode", "FSingleEdit"} when a free slot asks its send mode before its editor.
        Dim asked As New List(Of String)
        ' Forms whose default button is being clicked right now. A nested dialog's message loop
        ' keeps the timer ticking, and without this set a tick could answer the same form a second
        ' time while its click is still running.
        Dim pressing As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread, and only while messages are pumped: inside
        ' a modal dialog's loop or the DoEvents loops of the tests. It checks every 100 ms.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' OpenForms lists forms in the order they opened, so
                                   ' LastOrDefault takes the most recent modal, visible form that
                                   ' is not being clicked.
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   ' A form without an AcceptButton is never answered. A disabled
                                   ' form, such as an owner behind a nested modal, is skipped, so
                                   ' only the dialog on top is filled in.
                                   If form IsNot Nothing AndAlso form.AcceptButton IsNot Nothing AndAlso form.Enabled Then
                                       ' The name is recorded before the answer runs, so a dialog
                                       ' shows up in the returned list even when the answer only
                                       ' reads from it.
                                       asked.Add(form.Name)
                                       If answer IsNot Nothing Then answer(form)
                                       ' BeginInvoke makes the click run after this tick has
                                       ' returned. A click that opens the next dialog then runs
                                       ' that dialog's loop outside the tick, and the timer can
                                       ' answer it too.
                                       form.BeginInvoke(New Action(Sub()
                                                                       pressing.Add(form)
                                                                       form.AcceptButton.PerformClick()
                                                                       pressing.Remove(form)
                                                                   End Sub))
                                   End If
                               End Sub
        ' The timer is started before the action, because the action itself may open the first
        ' modal dialog and block until it is closed.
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
        ' Keeps only entries whose EditFlag is Registered, in collection order, so free slots and
        ' deleted entries drop out. ToList makes Assert.Equal compare a fixed sequence of names.
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Fails unless exactly one control with that name exists anywhere below the parent and it
        ' is of type T, then returns it cast.
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Selects a node of the function tree by its node type and returns the window it shows.</summary>
    Private Shared Function ShowFunction(ByVal view As FDeviceView, ByVal nodeType As GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType, ByVal viewName As String) As Form
        ' The function tree is found by name and searched through all its levels, because function
        ' nodes sit under group nodes.
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' A node is matched by its Tag equalling the node type. Exactly one node must match, and
        ' setting SelectedNode makes the window react as to a user's selection.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) nodeType.Equals(n.Tag))
        ' DoEvents lets the selection's pending messages run, so the page's window is an MDI child
        ' before it is looked up.
        Application.DoEvents()
        ' The page is matched by its type's name. Exactly one such MDI child must exist, which
        ' also proves that selecting the node again reuses the page rather than opening a second
        ' one.
        Return Assert.Single(view.MdiChildren, Function(f) f.GetType().Name = viewName)
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Depth-first, with each node listed before its children, so every node of the tree is
        ' reached whatever its depth.
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flatten(n.Nodes)))
    End Function

    Private Shared Function Column(ByVal list As ListView, ByVal index As Integer) As IEnumerable(Of String)
        ' The text of one column for every row in list order. Column 0 is the first column, and
        ' the address pages keep names in column 2 while the user and track pages keep them in
        ' column 1.
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(index).Text).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        ' Tracks are turned on before the plug-in is made, since WithTracks replaces the server
        ' and its port.
        WithTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' The device's three address entries are read back registered and in file order.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        Dim abbrView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Only the first three rows are compared, because the list also shows free numbers after
        ' the registered entries. Row 3 is such a free number in the speed-dial tests below.
        Assert.Equal({"Sales", "Support", "Accounts"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 2).Take(3))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 4).Take(3))
        Dim userView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' Contains rather than Equal, so other users in the list do not matter.
        Assert.Contains("alice", Column(Find(Of ListView)(userView, "lstUser"), 1))
        Assert.Contains("bob", Column(Find(Of ListView)(userView, "lstUser"), 1))
        Dim trackView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' Both tracks in the device file appear once tracks are on, and the list holds no other
        ' rows.
        Assert.Equal({"Office", "Lab"}, Column(Find(Of ListView)(trackView, "lstTrack"), 1))
        Dim deviceView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.DeviceSystemType, "MfpDeviceInfo")
        ' The device info page lists the host address, port included, in its second column.
        Assert.Contains("127.0.0.1:" & m_Device.Port, Column(Find(Of ListView)(deviceView, "lstDeviceBasicInfo"), 1))
        ' The counter page is only checked to open: ShowFunction fails unless exactly one such
        ' window appears.
        ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.DeviceCounterType, "MfpCounterInfo")
    End Sub

    <Fact>
    Public Sub GroupMadeOnAFreeSlotOfItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim groupView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressGroupType, "MfpGroupSetting")
        ' The user clicks the first slot (the stand-in holds no group): its mouse-up turns the page's buttons on.
        Dim groups As ListView = Find(Of ListView)(groupView, "lstGroup")
        ' Selecting a row raises no mouse event, and it is the list's mouse-up that turns the
        ' page's buttons on.
        groups.Items(0).Selected = True
        ' OnMouseUp is protected on Control, so it is called through reflection with a left click
        ' of one press at point (4, 4) and no wheel movement.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(groups, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' Editing the free slot opens exactly one dialog, the single editor, where the name is
        ' typed before its default button is pressed.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(groupView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Team"))
        ' Write runs inside Answering, so any dialog the write shows is closed with its default
        ' button.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A new plug-in and window read the server again, so the assertions check what was written
        ' rather than the first window's memory.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim team As CGroupAbbr = Assert.Single(reopened.TargetDevice.DeviceData.Address.GroupAbbrCollection.Cast(Of CGroupAbbr), Function(g) g.Name = "Team")
        ' The group made on the first slot is read back as number 1 and registered.
        Assert.Equal("1", team.GroupAbbrNo)
        Assert.Equal(CEnumDefine.EEditFlag.Registered, team.EditFlag)
    End Sub

    <Fact>
    Public Sub EmptyTrackPasswordFailsThePasswordRuleWithoutAMinimumLength()
        ' An empty password fails the rule even with "0" as the second argument.
        Assert.False(Utility.CTrack.PasswordAgreementOk("", "0"))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CIT5Ph42Plugin = NewPlugin()
        ' Starts True, so the False assertion below shows that the call really returned False.
        Dim confirmed As Boolean = True
        ' Run inside Answering because the check may show a message for a wrong password, and the
        ' timer closes it with its default button.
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
                                                     ' This waits while the window is visible rather than
                                                     ' for TargetDevice, because a refused password
                                                     ' closes the window. The loop is still capped at 30
                                                     ' seconds.
                                                     Do While view.Visible AndAlso Date.Now < until
                                                         Application.DoEvents()
                                                     Loop
                                                 End Sub, Sub(dialog) TypePassword(dialog, "wrong"))
        ' At least one dialog, the password dialog, appeared and was answered with the wrong
        ' password.
        Assert.NotEmpty(asked)
        Assert.False(view.Visible)
        Assert.Null(view.TargetDevice)
    End Sub

    <Fact>
    Public Sub EntryDeletedInTheWindowIsWrittenAndGoneWhenOpenedAgain()
        WithTracks()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Row 1 is the second registered entry.
        Find(Of ListView)(abbrView, "lstAbbr").Items(1).Selected = True
        ' Clicked outside Answering, so the delete must finish without showing a dialog, or the
        ' test would wait on it.
        Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick()
        ' The deleted entry leaves the list, and the first and third entries now fill the first
        ' two rows.
        Assert.Equal({"Sales", "Accounts"}, Column(Find(Of ListView)(abbrView, "lstAbbr"), 2).Take(2))
        ' A change in the window enables Write before anything has been sent to the device.
        Assert.True(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After the write and the reopen, only the two entries left in the window are registered
        ' on the device.
        Assert.Equal({"Sales", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The second entry is renamed through its single editor, and the other two must keep their
        ' names and order on the device.
        Find(Of ListView)(abbrView, "lstAbbr").Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialGivenAnEmailAddressOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' A free number (the stand-in holds 1 to 3) first asks its send mode, then the editor shows that mode's page.
        Find(Of ListView)(abbrView, "lstAbbr").Items(3).Selected = True
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      ' On the mode dialog only the e-mail choice is made.
                                                                      ' Its default button then opens the editor for that
                                                                      ' mode.
                                                                      CType(Assert.Single(dialog.Controls.Find("rdoEmail_Acs", True)), RadioButton).Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box is set through plain Control.Text,
                                                                      ' after checking that the editor has exactly one
                                                                      ' such box.
                                                                      Assert.Single(dialog.Controls.Find("txtAddress", True)).Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        ' Index 3 is the fourth slot, the same number as the list row edited, and it holds the
        ' typed address as its e-mail destination.
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub FreeSpeedDialOfSendModeBoxGivenItsBoxIsWrittenAndReadBack()
        ' A device with a hard disk, which keeps boxes: a free number made a Box entry shows the box choice.
        WithTracks(withHdd:=True)
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Find(Of ListView)(abbrView, "lstAbbr").Items(3).Selected = True
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoBox_Acs").Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Scan box"
                                                                      ' The box ID is typed into the text box inside the
                                                                      ' box selector control, which must hold exactly one
                                                                      ' such box.
                                                                      Assert.Single(Find(Of GUI.Setting.Address.UserControl.UCtlSelectBox)(dialog, "ctlBox").Controls.Find("txtBoxID", True)).Text = "7"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim abbr As CAbbr = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection(3)
        Assert.Equal("Scan box", abbr.Name)
        ' The entry is read back with send mode "Box" and box ID "7".
        Assert.Equal("Box", abbr.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("7", abbr.SendConfiguration.AddressInfo.BoxMode.BoxID)
    End Sub

    <Fact>
    Public Sub UserAndTrackAddedFromTemplatesAreWritten()
        ' The program's templates (Systemdata\Template\Template.xml beside the data folder): the
        ' second user template limits the total prints to 500.
        WithTracks()
        Dim plugin As CIT5Ph42Plugin = NewPlugin()
        ' The data folder becomes a Data subfolder, so the templates saved to
        ' Template\Template.xml in the test folder sit beside it.
        plugin.DataFolderPath = Path.Combine(m_Folder, "Data") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(plugin.DataFolderPath)
        ' CreateInstance is given the file path, and Save below writes the lists to it before the
        ' window is opened.
        Dim templates As PluginDefine.Template.CTemplate = PluginDefine.Template.CTemplate.CreateInstance(Path.Combine(m_Folder, "Template", "Template.xml"))
        templates.UserTemplateList.Add(New PluginDefine.Template.CUserSettingTemplate With {.TemplateName = "Standard", .IsDefault = True})
        templates.UserTemplateList.Add(New PluginDefine.Template.CUserSettingTemplate With {.TemplateName = "Limited"})
        ' Both the plain and the V50 template lists get the same names, each with Standard as its
        ' default.
        templates.UserTemplateListV50.Add(New PluginDefine.Template.CUserSettingTemplateV50 With {.TemplateName = "Standard", .IsDefault = True})
        Dim limited As New PluginDefine.Template.CUserSettingTemplateV50 With {.TemplateName = "Limited"}
        ' Only the V50 Limited template turns the total print limit on with a value of 500, which
        ' the user made from it must carry.
        limited.Template.AuthUserSetting.TotalPrint.IsLimitOn = True
        limited.Template.AuthUserSetting.TotalPrint.LimitValue = 500
        templates.UserTemplateListV50.Add(limited)
        ' One default track template in each list, so the track editor opens from it without a
        ' choice.
        templates.TrackTemplateList.Add(New PluginDefine.Template.CTrackSettingTemplate With {.TemplateName = "Department", .IsDefault = True})
        templates.TrackTemplateListV50.Add(New PluginDefine.Template.CTrackSettingTemplateV50 With {.TemplateName = "Department", .IsDefault = True})
        templates.Save()
        Dim view As FDeviceView = Open(plugin)

        ' The users page's Add: the template list, where Limited is chosen, then the user's editor.
        Dim userView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' The user Add shows the template list first and then the user's editor, and nothing else.
        Assert.Equal({"FList", "FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnAdd_AcsD").PerformClick(),
                                                   Sub(dialog)
                                                       Select Case dialog.Name
                                                           Case "FList"
                                                               ' Row 1 of the template list is Limited, the second
                                                               ' template added.
                                                               Find(Of ListView)(dialog, "lstAuthTemplate").Items(1).Selected = True
                                                           Case "FEdit"
                                                               Find(Of TextBox)(dialog, "txtUserName").Text = "carol"
                                                               ' The password goes into the txtData box that is a
                                                               ' direct child of the password control. A missing
                                                               ' box gives Nothing and the test fails here.
                                                               Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlPassword").Controls("txtData").Text = "carol-pass"
                                                       End Select
                                                   End Sub))
        ' The tracks page's Add: the track template list (its default taken), then the track's editor.
        Dim trackView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Assert.Equal({"FList", "FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnAdd_AcsD").PerformClick(),
                                                   Sub(dialog)
                                                       ' The track template list keeps its default choice,
                                                       ' so only the editor is filled in.
                                                       If dialog.Name <> "FEdit" Then Return
                                                       Find(Of TextBox)(dialog, "txtTrackID").Text = "7"
                                                       Find(Of TextBox)(dialog, "txtTrackName").Text = "Studio"
                                                   End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' The reopened plug-in uses the default data folder, because reading back needs no
        ' templates.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Single fails unless exactly one user has the new name.
        Dim carol As CUserInfo = reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "carol")
        Assert.Equal("carol-pass", carol.AuthUserSetting.Password)
        Assert.True(carol.AuthUserSetting.TotalPrint.IsLimitOn)
        ' The limit from the template is read back as the string "500", with its switch on.
        Assert.Equal("500", carol.AuthUserSetting.TotalPrint.Limit)
        Assert.Contains("Studio", reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub TrackGivenItsInformationAPermissionAndALimitInItsEditorIsWrittenAndReadBack()
        WithTracks()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim trackView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' Office is found by its name in column 1, so the row order of the list does not matter.
        Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Office").Selected = True
        ' The user gives Office its information, copying in black and white only and a total output limit of 500.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlTrackInfo").Controls("txtData").Text = "Second floor"
                                              ' SelectedValue picks the list item whose value is
                                              ' "BlackOnly", which must be among the values the
                                              ' combo box lists.
                                              Find(Of ComboBox)(Find(Of GUI.Setting.Authentication.UserControl.UCtlListSelect)(dialog, "uctlCopy"), "cmbData").SelectedValue = "BlackOnly"
                                              ' The total limit control sits inside the limit
                                              ' settings control, and is reached as its direct
                                              ' child.
                                              Dim total As Control = Find(Of GUI.Setting.Authentication.UserControl.UCtlLimitSettingAll)(dialog, "uctlLimit").Controls("ctlTotal")
                                              Find(Of CheckBox)(total, "chkSetting_Acs").Checked = True
                                              ' The limit box is the only text box among the total
                                              ' control's direct children; Single fails if there
                                              ' are none or more.
                                              total.Controls.OfType(Of TextBox).Single().Text = "500"
                                          End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Single(Function(t) t.TrackSetting.TrackName = "Office").TrackSetting
            Assert.Equal("Second floor", .TrackInfo)
            ' EnableCopy2 is the field the copy choice is written to, read back as "BlackOnly".
            Assert.Equal("BlackOnly", .FunctionLimit.EnableCopy2)
            Assert.True(.TotalPrint.IsLimitOn)
            Assert.Equal("500", .TotalPrint.Limit)
        End With
    End Sub

    <Fact>
    Public Sub UserEditedInItsEditorFromTheUsersPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim userView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim list As ListView = Find(Of ListView)(userView, "lstUser")
        ' As a click on bob's row: the page selects its first row when it fills the list.
        list.Items(0).Selected = False
        ' The row is found by the user's name in column 1, not by a fixed position.
        list.Items(Column(list, 1).ToList().IndexOf("bob")).Selected = True
        ' Renamed, and his copy permission (one of the three-way ones the page lists; black and white only on the device) set to not permitted.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              Find(Of TextBox)(dialog, "txtUserName").Text = "robert"
                                              ' "Off" is a value listed by the copy combo box.
                                              Find(Of ComboBox)(Find(Of GUI.Setting.Authentication.UserControl.UCtlListSelect)(dialog, "uctlCopy"), "cmbData").SelectedValue = "Off"
                                          End Sub))
        ' Both rows (as a Ctrl+click adds alice): their passwords differ, so the password is ticked for editing, and as typed goes to each.
        list.Items(Column(list, 1).ToList().IndexOf("alice")).Selected = True
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              Dim password As Control = Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlPassword")
                                              ' With several users selected the password is only
                                              ' changed when its edit box is ticked, and the typed
                                              ' text then goes to every selected user.
                                              Find(Of CheckBox)(password, "chkEdit_Acs").Checked = True
                                              password.Controls("txtData").Text = "shared-2026"
                                          End Sub))
        ' Both edits are still only in the window, and Write is enabled to send them.
        Assert.True(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim users As List(Of CUserInfo) = reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).ToList()
        ' The renamed user is read back under the new name with the shared password and copy
        ' permission "Off".
        Assert.Equal("shared-2026", users.Single(Function(u) u.AuthUserSetting.UserName = "robert").AuthUserSetting.Password)
        Assert.Equal("Off", users.Single(Function(u) u.AuthUserSetting.UserName = "robert").AuthUserSetting.FunctionLimit.EnableCopy2)
        ' The user added to the selection gets the same password and keeps the original name.
        Assert.Equal("shared-2026", users.Single(Function(u) u.AuthUserSetting.UserName = "alice").AuthUserSetting.Password)
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' No window is used: a copied card user and a target device are built in memory.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        ' The device authenticates by card with a card type other than the copied user's, which is
        ' what decides the paste.
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' Exactly one user can be pasted. The first and fourth arguments are Nothing here.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The pasted user's card data is empty, since it was read for another card type.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The copied user keeps method, card type and card data, so the pasted user is another
        ' object and the clipboard is not changed.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub WeeklyTimerChangedInItsPageIsWrittenAndOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, "MfpWeeklyTimerSetting")
        ' Controls.Find returns every match and the first is taken; the enable switch is the check
        ' box inside that control.
        Find(Of CheckBox)(page.Controls.Find("ctlWeeklyTimerEnable", True)(0), "chkData_Acs").Checked = True
        Dim saturday As Control = page.Controls.Find("ctlWeeklyTimerSat", True)(0)
        Find(Of CheckBox)(saturday, "chkData_Acs").Checked = True
        ' The on hour is set to 9 on Saturday's control, whose own check box is ticked first.
        Find(Of NumericUpDown)(saturday, "numOnHour").Value = 9
        Assert.True(Find(Of Button)(view, "btnWrite_AcsD").Enabled)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Assert.True(.IsEnable)
            Assert.True(.WeeklyTimerSettingList.GetItemByWeek("Sat").IsEnable)
            ' The hour is read back as the string "9", not padded.
            Assert.Equal("9", .WeeklyTimerSettingList.GetItemByWeek("Sat").OnTime.Hour)
            ' Sunday, never touched, stays off, so the write changed only the day that was edited.
            Assert.False(.WeeklyTimerSettingList.GetItemByWeek("Sun").IsEnable)
        End With
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CIT5Ph42Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' Exports the loaded device with its management info to a file encrypted with the
        ' plug-in's key; True means the export worked.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' SaveLocalFile reads the exported file with its key and saves it under a new name with
        ' the key given for the saved file.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' A plug-in that manages the saved file locally opens it, and it holds the same three
        ' registered entries.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub AuthRestoreWritesTheAuthSettingsBackToTheDevice()
        ' True here is withHdd: the restore needs a device with a hard disk.
        WithTracks(True)
        Dim view As FDeviceView = Open(NewPlugin())
        ' The users page is opened before the menu is used.
        ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim results As New List(Of String)
        ' The wizard: its confirm page (Start), then its result page (Complete).
        Assert.Equal({"AuthRestoreWizard", "AuthRestoreWizard"}, Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                                           Sub(dialog) results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))))
        ' The result text does not contain the failure message.
        Assert.DoesNotContain("could not be written", Assert.Single(results))

        ' The restore wrote the window's users and tracks to the device again.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Only registered tracks are taken, and both tracks come back in their order after the
        ' restore.
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
        Assert.Contains("alice", reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub ChangeAuthModeWizardWritesTheNewMode()
        ' The program's auth templates, as its first start copies them beside the data folder (Systemdata\Template\Template.xml).
        Dim plugin As CIT5Ph42Plugin = NewPlugin()
        ' The data folder becomes a Data subfolder, so the Template folder made below sits beside
        ' it.
        plugin.DataFolderPath = Path.Combine(m_Folder, "Data") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(plugin.DataFolderPath)
        Directory.CreateDirectory(Path.Combine(m_Folder, "Template"))
        ' The template file is taken from the build output and copied to where the plug-in reads
        ' it.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Template.xml"), Path.Combine(m_Folder, "Template", "Template.xml"))
        Dim view As FDeviceView = Open(plugin)
        ' Before the wizard the device's simple mode is user authentication without tracks.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuth, view.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)

        ' File > Change auth mode: the mode page, where user authentication with account tracks is chosen, then the write-start page.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_7"),
                                                 Sub(dialog)
                                                     ' The mode page has one template list and the
                                                     ' write-start page has none, so there this loop does
                                                     ' nothing and the default button just starts the
                                                     ' write.
                                                     For Each list As ListView In dialog.Controls.Find("lstAuthTemplate", True)
                                                         ' Exactly one row must carry the user-with-tracks
                                                         ' mode as its tag, and that row is selected.
                                                         Assert.Single(list.Items.Cast(Of ListViewItem), Function(i) CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack.Equals(i.Tag)).Selected = True
                                                     Next
                                                 End Sub)
        ' Exactly two pages appeared, both the wizard's main form.
        Assert.Equal({"FWizardMain", "FWizardMain"}, asked)
        ' The wizard already changed the window's data to the new mode before the later write.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, view.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)

        ' Then a track added in the same window (the default track template, then its editor) is written:
        ' the device numbers it, after the tracks it holds.
        Dim trackView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' The track Add takes its default template, and only the editor is filled in.
        Answering(Sub() Find(Of Button)(trackView, "btnAdd_AcsD").PerformClick(),
                  Sub(dialog)
                      If dialog.Name <> "FEdit" Then Return
                      ' The typed ID is 303, yet the device reads back 3, since it numbers the new
                      ' track after the tracks it holds.
                      Find(Of TextBox)(dialog, "txtTrackID").Text = "303"
                      Find(Of TextBox)(dialog, "txtTrackName").Text = "Design"
                  End Sub)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The mode written by the wizard is on the device after the reopen.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, reopened.TargetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        Dim design As CTrackInfo = Assert.Single(reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo), Function(t) t.TrackSetting.TrackName = "Design")
        Assert.Equal("3", design.TrackSetting.TrackID)
    End Sub

    ''' <summary>Clicks a menu item of the window (its name is the tail of its text's resource key).</summary>
    Private Shared Sub ClickMenu(ByVal view As FDeviceView, ByVal name As String)
        ' Declared as Nothing first so the lambda below can call itself through this variable.
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        ' Walks every menu item, each followed by the items of its drop-down, to any depth. OfType
        ' skips separators and other strip items.
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        Dim item As ToolStripMenuItem = Assert.Single(items(view.MainMenuStrip.Items), Function(i) i.Name = name)
        ' A disabled item's PerformClick does nothing, so this fails with the item's name instead
        ' of letting the test wait for a dialog.
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

    ''' <summary>Answers a file dialog (Mono's: the file name box is its editable combo box) with a path.</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        ' Every combo box of DropDown style, at any depth, gets the path. DropDownList boxes are
        ' not editable and are skipped, and a dialog with none is left as it is.
        For Each box As ComboBox In Flatten(dialog).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            box.Text = fileName
        Next
    End Sub

    Private Shared Function Flatten(ByVal parent As Control) As IEnumerable(Of Control)
        ' Depth-first over all controls below the parent, with each control listed before its
        ' children.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    <Fact>
    Public Sub AddressBookImportedFromABackupFileWithItsKeyAndRefusedWithAWrongKey()
        Dim plugin As CIT5Ph42Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        ' The backup is encrypted with its own key, different from the plug-in's, so the wrong-key
        ' and right-key imports below differ only in the typed key.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, backup, "backup-key"))
        Dim abbrView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Find(Of ListView)(abbrView, "lstAbbr").Items(1).Selected = True
        ' The second entry is deleted after the export, so the window now differs from the file.
        Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick()

        ' A wrong key: the file is not read, the window keeps its data.
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                                                 Sub(dialog)
                                                     TypeFileName(dialog, backup)
                                                     If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "wrong"
                                                 End Sub)
        Assert.Contains("FInputCryptoKey", asked)
        ' The deleted entry is still marked Deleted, so the wrong key left the window's data
        ' untouched.
        Assert.Equal(CEnumDefine.EEditFlag.Deleted, view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Single(Function(a) a.Name = "Support").EditFlag)

        ' Its key: the address book of the file is the window's again.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_0"),
                  Sub(dialog)
                      TypeFileName(dialog, backup)
                      If dialog.Name = "FInputCryptoKey" Then Find(Of TextBox)(dialog, "txtPassword").Text = "backup-key"
                  End Sub)
        ' After the import with the right key, the three entries are entries again, in file order.
        Assert.Equal({"Sales", "Support", "Accounts"}, view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.IsEntry).Select(Function(a) a.Name))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnItsPageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first free key (the stand-in holds keys 1 and 2): its mouse-up turns
        ' the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' The third row's name is empty, so it is the first free key.
        Assert.Equal({"Scan to sales", "Scan to share", ""}, Column(keys, 2).Take(3))
        keys.Items(2).Selected = True
        ' As on the group page, selection alone raises no mouse event, so the list's mouse-up is
        ' called through reflection to turn the buttons on.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then its editor, where the user names it and
        ' types the address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box is found inside the e-mail
                                                                      ' control, not at the top level of the editor.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Index 2 is the third key, the one selected in the list.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(2)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub TitleEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressTitleType, "MfpTitleSetting")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        ' The first title row shows the subject from the device file in column 2.
        Assert.Equal("Scan from office", list.Items(0).SubItems(2).Text)
        list.Items(0).Selected = True
        ' Editing a title opens only the subject editor.
        Assert.Equal({"FSubjectEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Scan from lab"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The new subject is written to the first subject slot.
        Assert.Equal("Scan from lab", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(0).SubjectTitle)
    End Sub

    <Fact>
    Public Sub TextEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressTextType, "MfpTextSetting")
        ' The text page uses a list with the same name as the title page.
        Find(Of ListView)(page, "lstTitle").Items(0).Selected = True
        Assert.Equal({"FContentEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Here is the scan."))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The new content is written to the first content slot.
        Assert.Equal("Here is the scan.", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(0).Content)
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnTheirPageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        ' The selection is cleared first, so only row 1 is edited.
        Find(Of ListView)(page, "lstData").SelectedItems.Clear()
        Find(Of ListView)(page, "lstData").Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' Row 1 maps to index 1 of both the prefix and the suffix lists.
            Assert.Equal("9", .PrefixSettingList(1).Prefix)
            Assert.Equal("*", .SuffixSettingList(1).Suffix)
        End With
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixDeletedOnTheirPageLeaveTheDefaultOfAnotherSlot()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim list As ListView = Find(Of ListView)(page, "lstData")
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        ' The second slot is given a prefix before the first slot is made the default.
        Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                  Sub(dialog) Find(Of TextBox)(dialog, "txtPrefix").Text = "9")
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        ' The default is set on row 0, which the scan setting stores as "No1".
        Find(Of Button)(page, "btnDefaultSetting_Acs").PerformClick()
        Assert.Equal("No1", view.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo)

        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        ' The delete runs inside Answering, so a confirmation it shows is accepted.
        Answering(Sub() Find(Of Button)(page, "btnDelete_Acs").PerformClick())
        ' The deleted slot's prefix is empty, and the default stays on the other slot.
        Assert.Equal("", view.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(1).Prefix)
        Assert.Equal("No1", view.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSuffixDefaultNo)
    End Sub

    <Fact>
    Public Sub PageNameEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AddressPageName, "MfpPageNameSetting")
        Find(Of ListView)(page, "lstTitle").Items(0).Selected = True
        ' Editing a page name opens only its editor, where the new name is typed.
        Assert.Equal({"FPageNameEdit"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                  Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtPageName").Text = "Scans"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The new name is written to the first program page.
        Assert.Equal("Scans", reopened.TargetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(0).Name)
    End Sub

    <Fact>
    Public Sub ServerGroupEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthServerGroupInfo, "MfpServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstServerGroupInfo")
        ' The first group from the device file shows its name in column 2.
        Assert.Equal("Head office", list.Items(0).SubItems(2).Text)
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        Assert.Equal({"FEditServerGroup"}, Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                                                     Sub(dialog)
                                                         Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Branch"
                                                         ' SelectedValue "2" picks the second server for the
                                                         ' group's first server choice.
                                                         Find(Of ComboBox)(dialog, "cmbServerSelect1").SelectedValue = "2"
                                                         Find(Of RadioButton)(dialog, "rdoRoundRobinDisable").Checked = True
                                                     End Sub))
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        ' The first group is renamed after the second was edited, so both changes go out in one
        ' write.
        Answering(Sub() Find(Of Button)(page, "btnEdit_AcsD").PerformClick(),
                  Sub(dialog) Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Main office")
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim groups As List(Of DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo) = reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo).ToList()
        ' The groups come back in list order, both as entries.
        Assert.Equal({"Main office", "Branch"}, groups.Select(Function(g) g.ServerGroupName))
        Assert.True(groups.All(Function(g) g.IsEntry()))
        ' The first group keeps server 1 and the second has server 2.
        Assert.Equal({"1", "2"}, groups.Select(Function(g) g.ServerSelect1))
        ' The second group is read back with round robin disabled.
        Assert.Equal("RoundRobinDisable", groups(1).ServerGroupConnectSetting)
    End Sub

    <Fact>
    Public Sub IcCardServerGroupEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthICCServerGroupInfoList, "MfpICCServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        Assert.Equal("Card servers", list.Items(0).SubItems(2).Text)
        list.SelectedItems.Clear()
        list.Items(0).Selected = True
        ' This page's edit button is btnEdit_Acs, not the btnEdit_AcsD the other pages use.
        Assert.Equal({"FEditIccServerGroup"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                        Sub(dialog) Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Card readers"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(0)
            Assert.Equal("Card readers", .ServerGroupName)
            Assert.True(.IsEntry())
            ' Only the name changed, and the group's first server stays "1".
            Assert.Equal("1", .ServerSelect1)
        End With
    End Sub

    <Fact>
    Public Sub IcCardServerEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthICCServerGroupServerInfoList, "MfpICCServerGroupServerInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        list.SelectedItems.Clear()
        list.Items(1).Selected = True
        Assert.Equal({"FEditIccServerGroupServer"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                              Sub(dialog)
                                                                  Find(Of TextBox)(dialog, "txtServerAddress").Text = "card2.example.test"
                                                                  ' The server kind is set to Other, which is read
                                                                  ' back as "Other".
                                                                  Find(Of RadioButton)(dialog, "rdoOther").Checked = True
                                                              End Sub))
        ' The card server group's editor offers the server just filled.
        Dim groups As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthICCServerGroupInfoList, "MfpICCServerGroupInfo")
        Find(Of ListView)(groups, "lstTitle").Items(0).Selected = True
        ' Stays 0 if the editor never shows, and the assertion below then fails.
        Dim offered As Integer
        Answering(Sub() Find(Of Button)(groups, "btnEdit_Acs").PerformClick(), Sub(dialog) offered = Find(Of ComboBox)(dialog, "cmbServerSelect1").Items.Count)
        ' The group editor offers two servers before any write, so it reads the window's data,
        ' which includes the server just filled in.
        Assert.Equal(2, offered)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Index 1 is the server edited on the second row, now an entry with its address and kind.
        With reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(1)
            Assert.True(.IsEntry())
            Assert.Equal("card2.example.test", .ServerAddress)
            Assert.Equal("Other", .ServerKind)
        End With
    End Sub

    <Fact>
    Public Sub SimpleServerGroupEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim page As Form = ShowFunction(view, GUI.CIT5Ph42PluginTypes.FunctionTreeNodeType.AuthSimpleServerGroupInfoList, "MfpSimpleServerGroupInfo")
        Dim list As ListView = Find(Of ListView)(page, "lstTitle")
        Assert.Equal("Print servers", list.Items(0).SubItems(2).Text)
        list.Items(0).Selected = True
        ' This page also uses btnEdit_Acs, and its edit opens only the simple group editor.
        Assert.Equal({"FEditSimpleServerGroup"}, Answering(Sub() Find(Of Button)(page, "btnEdit_Acs").PerformClick(),
                                                           Sub(dialog)
                                                               Find(Of TextBox)(dialog, "txtServerGroupName").Text = "Printers"
                                                               Find(Of RadioButton)(dialog, "rdoRoundRobinDisable").Checked = True
                                                           End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(0)
            Assert.Equal("Printers", .ServerGroupName)
            ' The name and connect setting changed, while the first server choice stays "1".
            Assert.Equal("1", .ServerSelect1)
            Assert.Equal("RoundRobinDisable", .ServerGroupConnectSetting)
        End With
    End Sub

End Class
