' Runs the plug-in end to end against a device server started in process on a per-test copy of the
' shared XML device data. Each test builds a plug-in with NewPlugin the way the host opens a
' device, opens and loads its main window with Open, then drives pages, dialogs and menu items.
' Answering collects the names of the dialogs that appear and passes each to a handler. Writes are
' checked by opening a fresh plug-in and reading the device again. A test that changes the device
' data stops the server, edits device.xml and starts a new server before calling Open.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Main

''' <summary>
''' Plug-in 172 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV40.Tests' device-v40.xml.
''' </summary>
Public Class Plugin172Tests
    Implements IDisposable

    ''' <summary>
    ''' The admin password the device data accepts: WrongAdminPasswordIsRefused confirms it, Open
    ''' stores it as ConfirmAdmin would, and TypePassword enters it in the window's password dialog.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' One key for both directions: the plug-in's own key and the key that exported, saved and
    ''' restore files are written and read with. A file written with one key cannot be expected to
    ''' open with another.
    ''' </summary>
    Private Const CryptoKey As String = "plugin172-tests"
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder, device file and
    ''' server. The "N" format gives 32 hex digits with no hyphens.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin172Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Not ReadOnly: tests that edit device.xml replace the server, and Dispose stops whichever one
    ''' is current.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every form a test creates is added here so Dispose closes it, even when an assertion fails
    ''' midway.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    ''' <summary>
    ''' Per-test setup: copies the shared device data into the test folder with the security level
    ''' changed, then serves the copy. Tests never touch the original file.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The security level of the V4.0 data is None or High; device-v40.xml says Normal.
        Dim data As New Xml.XmlDocument
        ' Read from the test assembly's output folder, so device-v40.xml must be copied there with
        ' the build.
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v40.xml"))
        ' If no SecurityLevel node exists, SelectSingleNode returns Nothing and this line throws,
        ' so every test fails in construction.
        data.SelectSingleNode("//Security/SecurityLevel").InnerText = "None"
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' Start takes 0 here, and NewPlugin reads the server's Port afterwards rather than
        ' assuming a fixed one.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Forms are disposed first, then the server is stopped, then the folder and everything the
    ''' tests wrote into it are removed recursively.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CiOpPh10Plugin
        ' The data, log and help folders are all the test folder, so files the tests write there
        ' (saved.dat, restore.bin) are where the plug-in is later told to find them by bare name.
        ' Only the data folder path ends with a separator.
        Dim plugin As New CiOpPh10Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin172Tests"}
        ' The host address is loopback plus whatever port the server was given in the constructor
        ' or after a restart.
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' The address book and the users and tracks (Authority) are read, nothing else.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            Dim config As New CLoadConfig(func)
            ' Every function gets a config, but only the address book and Authority are loaded.
            ' ItemByFunction in PendingSuperRestoreIsDroppedAndTheDeviceOpens relies on this entry
            ' for each function.
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.AddressBook OrElse func = PluginDefine.CEnumDefine.EFunction.Authority)
            dmi.LoadConfigList.Add(config)
        Next
        ' With no file name the window loads from the device. With one, the window opens the local
        ' file of that name instead.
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
    Private Function Open(ByVal plugin As CiOpPh10Plugin) As FDeviceView
        ' Must be set before GetDeviceInfoForm, because the window's load uses the management info
        ' as it stands when shown.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Assert.IsType fails the test for any other form type and hands back the form already
        ' cast.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Registered before Show so the form is disposed even if the wait below times out.
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      ' Up to 30 seconds: DoEvents pumps the message queue on the test thread so
                      ' the load and any dialog it opens can run. The loop ends once TargetDevice
                      ' is set; on timeout, the assertion below fails.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog, Password))
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>
    ''' Only entries flagged Registered, meaning present on the device as read, are kept. Entries
    ''' flagged Appended by an import or edit do not count. ToList takes a snapshot of the names for
    ''' the comparison.
    ''' </summary>
    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' The device data holds exactly these three registered speed dials, in this order.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Only users whose type is "User" are compared; users of other types in the data are left
        ' out.
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Contains("Office", view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))

        Dim abbrView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Column 2 holds the name. Free numbers show as rows with an empty name and are filtered
        ' out, so only filled numbers are compared with the data.
        Assert.Equal({"Sales", "Support", "Accounts"}, Find(Of ListView)(abbrView, "lstDial").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).Where(Function(t) t <> ""))
        ' The users page counts the users against the device's limit for them (users with tracks: the users it assigns).
        Dim userView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' The label starts with the count of the two users checked above; StartsWith ignores
        ' whatever follows the count.
        Assert.StartsWith("2 / 500", Find(Of Label)(userView, "lblUserItemCount").Text)
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CiOpPh10Plugin = NewPlugin()
        ' Starts True so that the False below shows the call really ran and refused.
        Dim confirmed As Boolean = True
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        ' The same plug-in is then confirmed with the right password; the wrong attempt leaves
        ' nothing that blocks it.
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)

        ' The window's first load asks for the password too: a wrong one leaves it closed, empty.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        ' Here the wait runs while the window is visible: the wrong password typed into its prompt
        ' closes it, which ends the loop well before the deadline.
        Dim asked As List(Of String) = Answering(Sub()
                                                     view.Show()
                                                     Dim until As Date = Date.Now.AddSeconds(30)
                                                     Do While view.Visible AndAlso Date.Now < until
                                                         Application.DoEvents()
                                                     Loop
                                                 End Sub, Sub(dialog) TypePassword(dialog, "wrong"))
        ' The window's own admin password dialog must have been among those asked.
        Assert.Contains("AdminPasswordInputView", asked)
        Assert.False(view.Visible)
        Assert.Null(view.TargetDevice)
    End Sub

    <Fact>
    Public Sub ChangeAdminPasswordAsTheHostCallsItLeavesThePasswordAsItIs()
        ' The first commit's ChangeAdminPassword answers False without asking the device, for the
        ' right old password as for a wrong one: the device keeps its password.
        Dim plugin As CiOpPh10Plugin = NewPlugin()
        ' False is returned for the right old password as well as the wrong one below.
        Assert.False(plugin.ChangeAdminPassword(Password, "87654321", Nothing))
        Assert.False(plugin.ChangeAdminPassword("wrong", "87654321", Nothing))
        Dim confirmed As Boolean
        ' The original password still confirms, so neither call changed the device.
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstDial")
        ' The page opens with its first row selected.
        list.Items(0).Selected = False
        ' The second row, Support, is now the only one selected, so the edit replaces its name in
        ' place and leaves the other two untouched.
        list.Items(1).Selected = True
        ' Exactly one dialog, the entry editor, must appear; the handler renames the entry before
        ' the dialog's default button closes it.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' Nothing reaches the device until the main window's write button is pressed; without it
        ' the reopened window would still show Support.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A fresh plug-in and window read the device again, so what is checked is what the server
        ' stored.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub SpeedDialDeletedFromAGroupWithOtherMembersIsGoneFromTheGroupWhenOpenedAgain()
        ' A group of Sales (1) and Support (2) on the device.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        ' The group list node gets a single group, number 1 named Team, whose members are speed
        ' dials 1 and 2.
        data.SelectSingleNode("/Device/Items/GroupAbbr").InnerXml = "<GroupAbbr><GroupAbbrNo>1</GroupAbbrNo><Name>Team</Name><SendGroup>Scan</SendGroup><AbbrNoList><AbbrNo>1</AbbrNo><AbbrNo>2</AbbrNo></AbbrNoList></GroupAbbr>"
        data.Save(Path.Combine(m_Folder, "device.xml"))
        ' The stopped server cannot be reused, so a new one is started on the edited file. Its
        ' port may differ; NewPlugin reads it again.
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)

        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstDial")
        list.Items(0).Selected = False
        ' Row 1 is speed dial 2, Support: the member the group shares with Sales.
        list.Items(1).Selected = True
        ' The delete is confirmed, then its removal from the group.
        Assert.Equal(2, Answering(Sub() Find(Of Button)(abbrView, "btnDelete_Acs").PerformClick()).Count)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Dim team As CGroupAbbr = Assert.Single(reopened.TargetDevice.DeviceData.Address.GroupAbbrCollection.Cast(Of CGroupAbbr), Function(g) g.Name = "Team")
        ' The group survives with only member 1, so the delete removed the member number and kept
        ' the group.
        Assert.Equal({"1"}, team.AbbrNoList.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SpeedDialsOfAnOldDeviceAreAddedToTheFreeNumbersAndWritten()
        ' The old device (stubs/OldDeviceImport): a PI3502 at 127.0.0.1 whose export holds two entries.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        ' The old device's data is read from a folder named after its address: login.txt holds its
        ' password, and the export file holds tab-separated records of 16 fields each, with the
        ' entry's name in the fourth field.
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "PI3502_Abbr.txt"),
                          String.Join(vbTab, {"1", "", "old@example.com", "Old office", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf &
                          String.Join(vbTab, {"2", "", "desk@example.com", "Old desk", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf)
        ' Points the old-device import at the folder built above. It is cleared in Finally so that
        ' no later test in the process sees it.
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            Dim view As FDeviceView = Open(NewPlugin())
            Dim abbrView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
            ' The same menu item imports speed dials here and tracks in
            ' TracksOfAnOldDeviceAreAddedToTheAccountTracks. The page shown decides which, as the
            ' different dialogs asked show.
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         ' Dialogs are told apart by name. Choose the device
                                                         ' by typed address and model, give its password,
                                                         ' then select every record and confirm.
                                                         Select Case dialog.Name
                                                             Case "frmSelectDevice"
                                                                 Find(Of RadioButton)(dialog, "rdoInputIp").Checked = True
                                                                 Find(Of ComboBox)(dialog, "cmbSelectOLDDevice").SelectedItem = "PI3502"
                                                                 Find(Of TextBox)(dialog, "txtIPAddr").Text = "127.0.0.1"
                                                             Case "frmInputPassword"
                                                                 ' A PsaTextBox, whose Text (Shadows) is its inner box's.
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtPassWord_Acs", True))).Text = "secret"
                                                             Case "frmSelectABURecord"
                                                                 For Each item As ListViewItem In Find(Of ListView)(dialog, "lstRecord").Items
                                                                     item.Selected = True
                                                                 Next
                                                                 Find(Of Button)(dialog, "btnSelect").PerformClick()
                                                         End Select
                                                     End Sub)
            ' Exactly these three dialogs, in this order, with nothing else asked on the way.
            Assert.Equal({"frmSelectDevice", "frmInputPassword", "frmSelectABURecord"}, asked)
            ' The registered entries stay; the old ones fill the first free numbers, shown as added.
            Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Find(Of ListView)(abbrView, "lstDial").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).Where(Function(t) t <> ""))
            ' Still inside Try, so the write happens while the import folder is set; the reopen
            ' below runs after it is cleared.
            Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Finally
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After the write, both imported entries are on the device as registered entries, after
        ' the three that were already there.
        Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' The copied user authenticates by a card of one type, while the target device below uses
        ' card authentication with another card type.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' Exactly one user can be pasted, and what comes back is a separate object from the one on
        ' the clipboard.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The pasted copy's card data is emptied because its card type does not match the
        ' device's.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The clipboard user keeps its method, card type and card data, so the clearing touched
        ' only the pasted copy.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub TracksOfAnOldDeviceAreAddedToTheAccountTracks()
        ' The old device's track export (TERRA's, two heading rows): password, name, print limit.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        ' Two heading rows are skipped, then one record: password, name and print limit separated
        ' by tabs.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "TERRA_Track.txt"), "h" & vbCrLf & "h" & vbCrLf & "pw1" & vbTab & "Sales team" & vbTab & "100" & vbCrLf)
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            Dim view As FDeviceView = Open(NewPlugin())
            Dim trackView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
            ' With the track page shown, the same import menu asks for the address by its own
            ' dialog and lists tracks rather than speed dials.
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         Select Case dialog.Name
                                                             Case "frmSetIP"
                                                                 ' Late-bound, like the password box, so the
                                                                 ' control's own Text is the one set.
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtIPAddr", True))).Text = "127.0.0.1"
                                                             Case "frmInputPassword"
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtPassWord_Acs", True))).Text = "secret"
                                                             Case "frmSelectTrackRecord"
                                                                 For Each item As ListViewItem In Find(Of ListView)(dialog, "lstRecord").Items
                                                                     item.Selected = True
                                                                 Next
                                                                 Find(Of Button)(dialog, "btnSelect").PerformClick()
                                                         End Select
                                                     End Sub)
            Assert.Equal({"frmSetIP", "frmInputPassword", "frmSelectTrackRecord"}, asked)
            ' Exactly one track is flagged Appended: the imported one. The device's own tracks
            ' keep their flags, and nothing is written in this test.
            Dim added As CTrackInfo = Assert.Single(view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo), Function(t) t.EditFlag = CEnumDefine.EEditFlag.Appended)
            Assert.Equal("Sales team", added.TrackSetting.TrackName)
            ' The page's list shows the new track in some column, checked without depending on
            ' which.
            Assert.Contains(Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(c) c.Text = "Sales team"))
        Finally
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AuthRestoreWritesTheAuthSettingsBackToTheDevice()
        ' Account tracks (the V4.0 name) on a device with a hard disk, which the menu item needs (it then
        ' keeps user boxes, none here); the track counters a restore writes back are kept apart.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        ' The three edits give a device with a hard disk, no user authentication and
        ' account-password tracks; the restore menu item needs the hard disk.
        data.SelectSingleNode("//Option/Hdd/Installed").InnerText = "true"
        data.SelectSingleNode("//AuthSetting/AuthMode/AuthType").InnerText = "None"
        data.SelectSingleNode("//AuthSetting/TrackMode/TrackType").InnerText = "AccountPassword"
        ' An empty user box list, keyed by box ID with BoxInfo items, added under Items beside the
        ' other lists.
        Dim boxes As Xml.XmlElement = data.CreateElement("UserBoxList")
        boxes.SetAttribute("List", "BoxInfo")
        boxes.SetAttribute("Key", "BoxID")
        data.SelectSingleNode("/Device/Items").AppendChild(boxes)
        ' An empty track counter list, kept apart from the tracks a restore writes back.
        data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)

        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' Gathers the result label's text from every wizard dialog; only the result page has one,
        ' so one text is expected.
        Dim results As New List(Of String)
        ' The wizard: its confirm page (Start), then its result page (Complete).
        Assert.Equal({"AuthRestoreWizard", "AuthRestoreWizard"}, Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                                           Sub(dialog) results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))))
        ' Assert.Single fails if the label appeared on both pages or on neither, then the text
        ' must not report a failed write.
        Assert.DoesNotContain("could not be written", Assert.Single(results))

        ' The restore deleted the device's tracks and registered the window's again.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The tracks the window held, Office then Lab, are registered on the device again after
        ' the restore.
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub BulkCopySourceTaskGivesTheAddressBookInTheOlderFormats()
        ' As function plug-in 119 runs it for the source device: the V4.0 data and V3.2, V3.1,
        ' V3.0, V2.3 and V2.0 made from it; the copy writes from the V2.0 device.
        Dim plugin As CiOpPh10Plugin = NewPlugin()
        ' Set directly, as a successful ConfirmAdmin would have left it; this path shows no window
        ' that asks for the password.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' The task writes its log under the name given.
        Dim task As PluginDefine.IExecutableTask = plugin.GetBulkCopySourceDeviceLoadTask("bulkcopy.log")
        ' The wizard hands the task its window and has the address book read from the device, nothing else.
        Dim wizardWindow As New Form
        m_Views.Add(wizardWindow)
        ' The task needs its parent window before Execute.
        task.Parent = wizardWindow
        ' Every config is switched: only Address is loaded, and from the device, whatever the
        ' plug-in had set.
        For Each config As CLoadConfig In task.DeviceManagementInfo.LoadConfigList
            config.DoLoad = (config.FunctionKind = PluginDefine.CEnumDefine.EFunction.Address)
            config.LoadOption = PluginDefine.CEnumDefine.ELoadOption.LoadFromDevice
        Next
        Answering(Sub() task.Execute())
        ' On failure the task's error code becomes the assertion message.
        Assert.True(task.ExecuteResult, task.ErrorCode.ToString())
        Assert.Equal(6, task.DeviceDataList.Length)
        ' The V2.0 data, the last of the formats, still holds the three entries; IsEntry leaves
        ' out free numbers.
        Assert.Equal({"Sales", "Support", "Accounts"}, task.Device.DeviceDataB02.Address.AbbrCollection.Cast(Of DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr).Where(Function(a) a.IsEntry).Select(Function(a) a.Name))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnThePageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first (free) key: its mouse-up turns the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        keys.Items(0).Selected = True
        ' OnMouseUp is protected, so it is invoked through reflection: a single left click at 4,4,
        ' inside the first item. Setting Selected alone raises no mouse-up, the page's buttons
        ' stay off, and PerformClick on a disabled button does nothing.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (SMB), then its editor, where the user names it and gives its folder.
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog)
                                                     ' The send-mode dialog picks SMB; any other dialog
                                                     ' is taken as the key's editor.
                                                     If dialog.Name = "FSelectMode" Then
                                                         Find(Of RadioButton)(dialog, "rdoSmb_Acs").Checked = True
                                                     Else
                                                         Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "PC share"
                                                         ' Host and folder sit on the SMB page inside the
                                                         ' editor, so they are found through that page.
                                                         Dim page As GUI.Setting.Address.UserControl.UCtlSmb = Find(Of GUI.Setting.Address.UserControl.UCtlSmb)(dialog, "ctlSmb")
                                                         Find(Of GUI.UserComponent.PsaInputText)(page, "txtHost").Text = "pc01"
                                                         Find(Of GUI.UserComponent.PsaInputText)(page, "txtFolder").Text = "scans"
                                                     End If
                                                 End Sub)
        Assert.Equal({"FSelectMode", "FSingleEdit"}, asked)
        ' The first column marks the key as added before it is written.
        Assert.Equal("Add", keys.Items(0).SubItems(0).Text)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The first key on the device is the one that was edited.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        Assert.Equal("PC share", key.Name)
        Assert.Equal("Smb", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("scans", key.SendConfiguration.AddressInfo.SmbMode.Folder)
    End Sub

    <Fact>
    Public Sub TitleEditedOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim titleView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType, "MfpTitleSetting")
        Dim titles As ListView = Find(Of ListView)(titleView, "lstTitle")
        ' The first title as read from the device.
        Assert.Equal("Scan from the office", titles.Items(0).SubItems(2).Text)
        ' Clearing first leaves row 0 as the only selection, whatever the page selected when it
        ' opened.
        titles.SelectedItems.Clear()
        titles.Items(0).Selected = True
        ' Exactly one dialog, the subject editor, must appear.
        Assert.Equal({"FSubjectEdit"}, Answering(Sub() Find(Of Button)(titleView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Scan from the lab"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The edited title is read back as the first subject setting.
        Assert.Equal("Scan from the lab", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(0).SubjectTitle)
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnThePageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pairView As Form = ShowFunction(view, CiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim pairs As ListView = Find(Of ListView)(pairView, "lstData")
        ' The user picks the free second pair and gives it a prefix and a suffix.
        pairs.SelectedItems.Clear()
        ' Row 1 is the free second pair; row 0 keeps the values the device already has.
        pairs.Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(pairView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' The first pair's prefix "0" and suffix "#" come back untouched, followed by the new
            ' "9" and "*".
            Assert.Equal({"0", "9"}, .PrefixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CPrefixSetting).Select(Function(p) p.Prefix))
            Assert.Equal({"#", "*"}, .SuffixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CSuffixSetting).Select(Function(p) p.Suffix))
        End With
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CiOpPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' Writes the opened device's data and management info to a file encrypted with the key.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' SaveLocalFile reads the exported file with its key and saves it under a new name in the
        ' data folder.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' A bare file name: it is found in the data folder where SaveLocalFile wrote it.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        ' The file holds the same users, in the same order, as the device data it came from.
        Assert.Equal(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName),
                     opened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub PendingSuperRestoreIsDroppedAndTheDeviceOpens()
        ' SdkLibV40 holds no super restore sequence: a restore its auth restore left pending cannot run.
        Dim view As FDeviceView = Open(NewPlugin())
        ' The file a pending restore would name, written into the data folder with the same key.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, view.TargetDeviceManagementInfo, Path.Combine(m_Folder, "restore.bin"), CryptoKey))
        Dim pending As CiOpPh10Plugin = NewPlugin()
        ' The plug-in is left as an auth restore would leave it: all device settings loaded, with
        ' a restore pending from that file.
        pending.TargetDeviceManagementInfo.LoadConfigList.ItemByFunction(PluginDefine.CEnumDefine.EFunction.AllDeviceSetting).DoLoad = True
        pending.TargetDeviceManagementInfo.SuperRestoreInfo.Enable = True
        pending.TargetDeviceManagementInfo.SuperRestoreInfo.FileName = "restore.bin"

        ' Open still asserts that the device was loaded, so the pending restore cannot keep the
        ' window from opening.
        Open(pending)
        ' The pending restore is switched off in the management info rather than run.
        Assert.False(pending.TargetDeviceManagementInfo.SuperRestoreInfo.Enable)
    End Sub

End Class
