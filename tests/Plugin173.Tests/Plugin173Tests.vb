' Drives the plug-in end to end against a device server started in process, which reads a
' per-instance copy of device-v34.xml in a fresh temporary folder. Each test builds a plug-in with
' NewPlugin and opens its window with Open, which waits until the window has loaded the device. It
' then edits a page through ShowFunction, Find and Answering and clicks the main window's write
' button. A second plug-in opened against the same server checks what the device now reports. The
' server, the folder and every window opened belong to the instance and are released in Dispose,
' and xUnit builds a new instance for each test.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Main

''' <summary>
''' Plug-in 173 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV34.Tests' device-v34.xml.
''' </summary>
Public Class Plugin173Tests
    Implements IDisposable

    ''' <summary>
    ''' Open puts this value into the management info, and any password dialog met on the way is
    ''' answered with it; WrongAdminPasswordIsRefused expects ConfirmAdmin to accept it against the
    ''' device file.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' Given to the plug-in and passed as both the source and the target key for exported and saved
    ''' local files, so a file written by one step can be read by the next.
    ''' </summary>
    Private Const CryptoKey As String = "plugin173-tests"
    ''' <summary>
    ''' The folder name ends in a GUID without dashes, so each instance gets its own folder and runs
    ''' do not share device files or exported data.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin173Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Not ReadOnly because AuthRestoreWritesTheAuthSettingsBackToTheDevice stops this server and
    ''' replaces it with one built from an edited file; Dispose stops whichever server is current.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every device window opened is added here as soon as it exists, so Dispose releases it even
    ''' when an assertion fails part way through a test.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    ''' <summary>
    ''' The edited copy is written into the instance folder before the server is built, because the
    ''' server is pointed at that path and one test later edits the file there.
    ''' </summary>
    Public Sub New()
        ' The folder must exist before Save writes device.xml into it.
        Directory.CreateDirectory(m_Folder)
        ' The security level of the V3.4 data is None or High; device-v34.xml says Normal.
        Dim data As New Xml.XmlDocument
        ' The source file is looked up in the AppDomain base directory, which is the test output
        ' folder, not the working directory.
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"))
        ' If the file has no such node, SelectSingleNode returns Nothing and this assignment
        ' throws, so every test fails in construction.
        data.SelectSingleNode("//Security/SecurityLevel").InnerText = "None"
        data.Save(Path.Combine(m_Folder, "device.xml"))
        ' The server reads the copy in the instance folder, never the shared source file, so tests
        ' that write to the device cannot affect each other.
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' NewPlugin reads m_Device.Port after this call, so plug-ins reach whatever port the
        ' server reports once started.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Windows are disposed first, then the server is stopped, and only then is the folder it was
    ''' loaded from deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        ' True deletes recursively, taking the device file, the exported and saved files and any
        ' old-device folders a test created.
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CiOpPh20Plugin
        ' DataFolderPath ends with a directory separator while the log and help paths do not;
        ' LocalFileSavedAndOpenedAgainGivesTheSameData passes only a bare file name and expects it
        ' to be found here.
        Dim plugin As New CiOpPh20Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin173Tests"}
        ' The host is the loopback address plus the port the running server reports, so it must be
        ' built after the constructor has started the server.
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' The address book and the users and tracks (read under Authority, written under Authentication) are
        ' read, nothing else.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            Dim config As New CLoadConfig(func)
            ' DoLoad is True only for AddressBook, Authority and Authentication; each other
            ' function still gets a config, with DoLoad False.
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.AddressBook OrElse func = PluginDefine.CEnumDefine.EFunction.Authority OrElse func = PluginDefine.CEnumDefine.EFunction.Authentication)
            dmi.LoadConfigList.Add(config)
        Next
        ' Nothing means the live device is opened; a file name switches the management info to
        ' local-file management with that file name.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        ' No contact with the server has happened yet; it first happens when ConfirmAdmin is
        ' called or a window from GetDeviceInfoForm is shown.
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button. (The password is
    ''' set in the management info as a successful ConfirmAdmin leaves it.)
    ''' </summary>
    Private Function Open(ByVal plugin As CiOpPh20Plugin) As FDeviceView
        ' Without this, the window's first load asks for the password, as
        ' WrongAdminPasswordIsRefused shows; the dialog handler below still answers such a prompt
        ' with the right password.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Assert.IsType checks and casts in one step, failing the test if the plug-in returns a
        ' form of another type.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Registered before showing, so Dispose releases the window even if loading times out.
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      ' The load runs after Show, and events queued by Show only run while
                      ' messages are pumped, so DoEvents is called until TargetDevice is set or 30
                      ' seconds pass.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog, Password))
        ' A timeout leaves TargetDevice Nothing, so a slow or failed load fails here rather than
        ' as a null reference later.
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>
    ''' Keeps only entries whose EditFlag is Registered, in collection order, so free numbers and
    ''' pending edits drop out; for flags Registered, Update, Registered, free only the first and
    ''' third names remain, and ToList fixes the result before comparing.
    ''' </summary>
    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    ''' <summary>
    ''' The first load must fill all three functions enabled in NewPlugin, and the speed-dial page
    ''' must list the same entries the data holds.
    ''' </summary>
    <Fact>
    Public Sub FirstLoadShowsTheAddressBookWithItsAddressesUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' Only Registered entries are compared, so the free numbers after them do not affect the
        ' result.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Filtering on UserType "User" leaves out accounts of any other type; the order is the
        ' order the device reports.
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Contains("Office", view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName))
        ' Each user's counter is its own (the device answers a counter asked for one user with that user's).
        Assert.Equal({"120", "45"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthCounter.TotalCounterList.Cast(Of Parameter.CTypeCounter).First().Count))

        ' ShowFunction picks the page by its tree node type and checks the form name; in its list,
        ' column 2 holds the entry name and column 4 its address.
        Dim abbrView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Take(3) stops before the free rows that follow the three registered entries.
        Assert.Equal({"Sales", "Support", "Accounts"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(4).Text))
    End Sub

    ''' <summary>
    ''' Covers both checks: ConfirmAdmin on its own, then the password prompt raised by the window's
    ''' first load.
    ''' </summary>
    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CiOpPh20Plugin = NewPlugin()
        ' Starts True so the first assertion proves ConfirmAdmin returned False, not that the
        ' variable kept its default.
        Dim confirmed As Boolean = True
        ' Wrapping the call in Answering answers any dialog ConfirmAdmin raises, so a message box
        ' cannot stall the test.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        ' The same plug-in then accepts the right password, so an earlier refusal does not block a
        ' later confirmation.
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)

        ' The window's first load asks for the password too: a wrong one leaves it closed, empty.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        ' Unlike Open, this loop waits for the window to close, because a load refused on a wrong
        ' password closes the window.
        Dim asked As List(Of String) = Answering(Sub()
                                                     view.Show()
                                                     Dim until As Date = Date.Now.AddSeconds(30)
                                                     Do While view.Visible AndAlso Date.Now < until
                                                         Application.DoEvents()
                                                     Loop
                                                 End Sub, Sub(dialog) TypePassword(dialog, "wrong"))
        ' Answering returns the names of the dialogs that opened, which shows the refusal passed
        ' through the password prompt.
        Assert.Contains("AdminPasswordInputView", asked)
        Assert.False(view.Visible)
        ' TargetDevice stays Nothing, so nothing from the device was kept.
        Assert.Null(view.TargetDevice)
    End Sub

    ''' <summary>
    ''' An edit first shows as a status in the list and only reaches the device through the main
    ''' window's write button.
    ''' </summary>
    <Fact>
    Public Sub EntryEditedInTheWindowShowsItsStatusAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstAbbr")
        ' Row 1 is the second registered entry; the handler renames it in the FSingleEdit editor.
        list.Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' A registered entry reads Registered, a free one (4) nothing.
        Assert.Equal({"Registered", "Update", "Registered", ""}, list.Items.Cast(Of ListViewItem).Take(4).Select(Function(i) i.SubItems(0).Text))
        ' The write button belongs to the main window, not the page; Answering handles any
        ' confirmation it raises.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A fresh plug-in and window read the device again, so the names come from the server, not
        ' from the first window's data.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialGivenAnEmailAddressOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' A free number (the stand-in holds 1 to 3) first asks its send mode, then the editor shows that mode's page.
        Find(Of ListView)(abbrView, "lstAbbr").Items(3).Selected = True
        ' The handler runs once per dialog, so it branches on the dialog's Name: the mode dialog
        ' gets e-mail, and the editor gets a name and an address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      ' Controls.Find with True searches nested
                                                                      ' containers, and Assert.Single fails if the name is
                                                                      ' missing or repeated.
                                                                      CType(Assert.Single(dialog.Controls.Find("rdoEmail_Acs", True)), RadioButton).Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box is reached as a plain Control,
                                                                      ' whose Text is enough to set the value.
                                                                      Assert.Single(dialog.Controls.Find("txtAddress", True)).Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        ' The new entry is expected at index 3, the fourth number, which was the free one chosen
        ' above.
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub GroupGivenTwoSpeedDialsAndANameOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim groupView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressGroupType, "MfpGroupSetting")
        Dim list As ListView = Find(Of ListView)(groupView, "lstGroup")
        ' Row 0 is the first group; the editor renames it, sets its send type and picks its
        ' members.
        list.Items(0).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(groupView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtName").Text = "Front office"
                                                    ' This radio button is the group's send type, read
                                                    ' back below as SendGroup "Scan".
                                                    Find(Of RadioButton)(dialog, "rdoScan_Acs").Checked = True
                                                    For Each member As ListViewItem In Find(Of ListView)(dialog, "lstAbbr").Items
                                                        ' Each member row's Tag holds its speed-dial number
                                                        ' as text; rows 1 and 3 end up checked and every
                                                        ' other row is cleared.
                                                        member.Checked = {"1", "3"}.Contains(CStr(member.Tag))
                                                    Next
                                                End Sub))
        ' The page's column 2 shows the new name before anything is written.
        Assert.Equal("Front office", list.Items(0).SubItems(2).Text)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim group As CGroupAbbr = Open(NewPlugin()).TargetDevice.DeviceData.Address.GroupAbbrCollection(0)
        Assert.Equal({"Front office", "Scan"}, {group.Name, group.SendGroup})
        ' AbbrNoList holds the member numbers as strings, expected in the order 1 then 3.
        Assert.Equal({"1", "3"}, group.AbbrNoList.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SpeedDialsOfAnOldDeviceAreAddedToTheFreeNumbersAndWritten()
        ' The old device (stubs/OldDeviceImport): a PI3502 at 127.0.0.1 whose export holds two entries.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        ' A folder named after the address the user later types, holding login.txt with the text
        ' the password dialog is given, and the export named after the chosen model.
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        ' Two tab-separated rows, each ending in CRLF, whose fourth field is the name the page
        ' later lists.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "PI3502_Abbr.txt"),
                          String.Join(vbTab, {"1", "", "old@example.com", "Old office", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf &
                          String.Join(vbTab, {"2", "", "desk@example.com", "Old desk", "", "", "", "", "", "", "", "", "", "", "", "1"}) & vbCrLf)
        ' The variable points the import at this folder; it is process-wide, so the Finally below
        ' clears it even when an assertion fails.
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            Dim view As FDeviceView = Open(NewPlugin())
            Dim abbrView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
            ' The same menu item opens a different import depending on the page shown: here the
            ' speed-dial import, and in the track test the track import with other dialogs.
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         Select Case dialog.Name
                                                             Case "frmSelectDevice"
                                                                 ' The address is typed by hand, and the model chosen
                                                                 ' matches the prefix of the export file written
                                                                 ' above.
                                                                 Find(Of RadioButton)(dialog, "rdoInputIp").Checked = True
                                                                 Find(Of ComboBox)(dialog, "cmbSelectOLDDevice").SelectedItem = "PI3502"
                                                                 Find(Of TextBox)(dialog, "txtIPAddr").Text = "127.0.0.1"
                                                             Case "frmInputPassword"
                                                                 ' A PsaTextBox, whose Text (Shadows) is its inner box's.
                                                                 CObj(Assert.Single(dialog.Controls.Find("txtPassWord_Acs", True))).Text = "secret"
                                                             Case "frmSelectABURecord"
                                                                 ' Every record is selected before Select is clicked,
                                                                 ' so both rows are imported.
                                                                 For Each item As ListViewItem In Find(Of ListView)(dialog, "lstRecord").Items
                                                                     item.Selected = True
                                                                 Next
                                                                 Find(Of Button)(dialog, "btnSelect").PerformClick()
                                                         End Select
                                                     End Sub)
            ' The dialog names, in order, show that each step of the import was reached.
            Assert.Equal({"frmSelectDevice", "frmInputPassword", "frmSelectABURecord"}, asked)
            ' The registered entries stay; the old ones fill the first free numbers, shown as added.
            Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(5).Select(Function(i) i.SubItems(2).Text))
            Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Finally
            ' Cleared before the reopen below, so the read-back does not depend on it.
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Support", "Accounts", "Old office", "Old desk"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub TracksOfAnOldDeviceAreAddedToTheAccountTracksAndWritten()
        ' The old device's track export (TERRA's, two heading rows): password, name, print limit.
        Dim oldDevices As String = Path.Combine(m_Folder, "old")
        Directory.CreateDirectory(Path.Combine(oldDevices, "127.0.0.1"))
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "login.txt"), "secret")
        ' Two heading lines, then one tab-separated record, so the import has a single track to
        ' offer.
        File.WriteAllText(Path.Combine(oldDevices, "127.0.0.1", "TERRA_Track.txt"), "h" & vbCrLf & "h" & vbCrLf & "pw1" & vbTab & "Sales team" & vbTab & "100" & vbCrLf)
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", oldDevices)
        Try
            Dim view As FDeviceView = Open(NewPlugin())
            Dim trackView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
            Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_3_3"),
                                                     Sub(dialog)
                                                         Select Case dialog.Name
                                                             ' The track import asks for the address in frmSetIP
                                                             ' instead of frmSelectDevice, so no model is chosen.
                                                             Case "frmSetIP"
                                                                 ' CObj makes the assignment late-bound, so Text
                                                                 ' resolves on the control's runtime type and reaches
                                                                 ' a Shadows Text rather than Control.Text.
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
            ' Before writing, the imported track must be the only one flagged Appended;
            ' Assert.Single with a predicate fails if there are none or several.
            Dim added As CTrackInfo = Assert.Single(view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo), Function(t) t.EditFlag = CEnumDefine.EEditFlag.Appended)
            Assert.Equal("Sales team", added.TrackSetting.TrackName)
            ' The page must show the imported name in some column of some row.
            Assert.Contains(Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem), Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(c) c.Text = "Sales team"))
            Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Finally
            Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        End Try

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After reopening, the track must read as Registered, showing it reached the device.
        Assert.Contains("Sales team", reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub AuthRestoreWritesTheAuthSettingsBackToTheDevice()
        ' Account tracks (the V3.4 name) on a device with a hard disk, which the menu item needs (it then
        ' keeps user boxes, none here); the track counters a restore writes back are kept apart.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        ' Loads the copy the constructor wrote, which already has its security level set to None.
        data.Load(Path.Combine(m_Folder, "device.xml"))
        data.SelectSingleNode("//Option/Hdd/Installed").InnerText = "true"
        data.SelectSingleNode("//AuthSetting/AuthMode/AuthType").InnerText = "None"
        data.SelectSingleNode("//AuthSetting/TrackMode/TrackType").InnerText = "AccountPassword"
        ' An empty UserBoxList added under /Device/Items, so the device reports a box list with no
        ' boxes.
        Dim boxes As Xml.XmlElement = data.CreateElement("UserBoxList")
        boxes.SetAttribute("List", "BoxInfo")
        boxes.SetAttribute("Key", "BoxID")
        data.SelectSingleNode("/Device/Items").AppendChild(boxes)
        data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' NewPlugin reads m_Device.Port each time, so the plug-ins below reach this new server.
        m_Device.Start(0)

        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' Collects the text of every lblResult_No label met on any wizard page.
        Dim results As New List(Of String)
        ' The wizard: its confirm page (Start), then its result page (Complete).
        Assert.Equal({"AuthRestoreWizard", "AuthRestoreWizard"}, Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                                           Sub(dialog) results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))))
        ' Assert.Single requires exactly one result label across both pages, and its text must not
        ' report a write error.
        Assert.DoesNotContain("Write Error", Assert.Single(results))

        ' The restore deleted the device's tracks and registered the window's again.
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Only Registered tracks are compared, in the order the device returns them.
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnThePageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first (free) key: its mouse-up turns the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        keys.Items(0).Selected = True
        ' Selecting an item in code raises no mouse event, so the protected OnMouseUp is invoked
        ' through reflection with a left click at 4,4 to run the page's handler.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then its editor, where the user names it and gives its address.
        Dim asked As List(Of String) = Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog)
                                                     If dialog.Name = "FSelectMode" Then
                                                         Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                     Else
                                                         ' This editor uses PsaInputText boxes, and the
                                                         ' address box sits inside the e-mail user control,
                                                         ' so that Find searches within it.
                                                         Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                         Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                     End If
                                                 End Sub)
        Assert.Equal({"FSelectMode", "FSingleEdit"}, asked)
        ' Before writing, the new key's status column reads "Add".
        Assert.Equal("Add", keys.Items(0).SubItems(0).Text)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Index 0 is the key selected and edited above.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(0)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub UserGivenAnAddressATrackAndAPermissionOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim bob As CUserInfo = view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "bob")
        ' The current Copy permission is read first, so the test flips it whichever way the device
        ' starts.
        Dim copy As Boolean = bob.AuthUserSetting.FunctionLimit.IsEnableCopy
        Dim userView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim users As ListView = Find(Of ListView)(userView, "lstUser")
        ' The page selects its first user (alice) on showing: bob alone is edited.
        users.SelectedItems.Clear()
        ' Column 1 holds the user name; only the second user is selected, so only that user is
        ' edited.
        users.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "bob").Selected = True
        ' The user types bob a mail address longer than the editor's designer allows (19), gives him the track Office, and clicks Copy in the permitted functions.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              ' The mail box is a txtData nested inside a txtData;
                                              ' TypeText types into the inner one, and the
                                              ' read-back checks the long address comes back
                                              ' whole.
                                              TypeText(Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlMailAddress").Controls("txtData").Controls("txtData"), "bob.builder@example.com")
                                              ' SelectedValue picks the track by its value, which
                                              ' is the track name.
                                              Find(Of ComboBox)(Find(Of GUI.Setting.Authentication.UserControl.UCtlListSelect)(dialog, "uctlTrack"), "cmbData").SelectedValue = "Office"
                                              Dim functions As CheckedListBox = Find(Of CheckedListBox)(dialog, "clbList")
                                              ' Index 2 is selected before it is checked, as a
                                              ' user's click would do, and SetItemChecked stores
                                              ' the opposite of the loaded state.
                                              functions.SelectedIndex = 2
                                              functions.SetItemChecked(2, Not copy)
                                          End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting
            Assert.Equal("bob.builder@example.com", .Address)
            Assert.Equal("Office", .TrackName)
            Assert.Equal(Not copy, .FunctionLimit.IsEnableCopy)
            ' The password is not touched in the editor, so it must read back unchanged.
            Assert.Equal("bob-pass", .Password)
        End With
    End Sub

    <Fact>
    Public Sub UserGivenAnAddressOnThePageKeepsTheTrackTheDeviceReportsWhenWritten()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim userView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Find(Of ListView)(userView, "lstUser").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "alice").Selected = True
        Dim shown As Object = Nothing
        Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                  Sub(dialog)
                      ' Records what the track box holds when the editor opens, before anything is
                      ' typed.
                      shown = Find(Of ComboBox)(Find(Of GUI.Setting.Authentication.UserControl.UCtlListSelect)(dialog, "uctlTrack"), "cmbData").SelectedValue
                      TypeText(Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlMailAddress").Controls("txtData").Controls("txtData"), "alice@example.com")
                  End Sub)
        ' The editor must show the track the device reports for this user.
        Assert.Equal("Office", shown)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        With Open(NewPlugin()).TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "alice").AuthUserSetting
            Assert.Equal("alice@example.com", .Address)
            ' Writing only an address must not clear or change that track.
            Assert.Equal("Office", .TrackName)
        End With
    End Sub

    <Fact>
    Public Sub TrackRenamedAndGivenALimitAndAPermissionOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim office As CTrackInfo = view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Single(Function(t) t.TrackSetting.TrackName = "Office")
        ' The current Color Print permission is read first, so the test flips it whichever way the
        ' device starts.
        Dim color As Boolean = office.TrackSetting.ColorPrint.IsPrint
        Dim trackView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Find(Of ListView)(trackView, "lstTrack").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Office").Selected = True
        ' The user renames Office, sets its total output limit to 500 and clicks Color Print in the permitted functions.
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog)
                                              Find(Of TextBox)(dialog, "txtTrackName").Text = "Head Office"
                                              ' The total output row is the ctlTotal child of the
                                              ' limit control: its check box turns the limit on,
                                              ' and its only TextBox takes the value (Single fails
                                              ' if the row holds more than one).
                                              Dim total As Control = Find(Of GUI.Setting.Authentication.UserControl.UCtlLimitSettingAll)(dialog, "uctlLimit").Controls("ctlTotal")
                                              Find(Of CheckBox)(total, "chkSetting_Acs").Checked = True
                                              total.Controls.OfType(Of TextBox).Single().Text = "500"
                                              Dim functions As CheckedListBox = Find(Of CheckedListBox)(dialog, "clbList")
                                              ' Index 0 is selected before it is checked, and
                                              ' SetItemChecked stores the opposite of the loaded
                                              ' state.
                                              functions.SelectedIndex = 0
                                              functions.SetItemChecked(0, Not color)
                                          End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The track is matched by TrackID, not by name, because the name has changed.
        With reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Single(Function(t) t.TrackSetting.TrackID = office.TrackSetting.TrackID).TrackSetting
            Assert.Equal("Head Office", .TrackName)
            Assert.True(.TotalPrint.IsLimitOn)
            Assert.Equal("500", .TotalPrint.Limit)
            Assert.Equal(Not color, .ColorPrint.IsPrint)
            ' The track password is not edited, so it must match what the first load read.
            Assert.Equal(office.TrackSetting.TrackPassword, .TrackPassword)
        End With
    End Sub

    <Fact>
    Public Sub TitleEditedOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim titleView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressTitleType, "MfpTitleSetting")
        Dim titles As ListView = Find(Of ListView)(titleView, "lstTitle")
        ' Column 2 shows the title text; the first title is already loaded from the device.
        Assert.Equal("Scan from the office", titles.Items(0).SubItems(2).Text)
        titles.Items(0).Selected = True
        Assert.Equal({"FSubjectEdit"}, Answering(Sub() Find(Of Button)(titleView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Scan from the lab"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Titles are stored in the scan subject list, and index 0 is the row edited above.
        Assert.Equal("Scan from the lab", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(0).SubjectTitle)
    End Sub

    <Fact>
    Public Sub TextEditedOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim textView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressTextType, "MfpTextSetting")
        Dim texts As ListView = Find(Of ListView)(textView, "lstTitle")
        ' The first text is already loaded from the device and stays untouched.
        Assert.Equal("Please find the scan attached.", texts.Items(0).SubItems(2).Text)
        ' The user picks the free second text (the page selects the first when it opens).
        texts.SelectedItems.Clear()
        texts.Items(1).Selected = True
        Assert.Equal({"FContentEdit"}, Answering(Sub() Find(Of Button)(textView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Sent from the lab."))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Both texts are read back in order: the untouched first and the new second.
        Assert.Equal({"Please find the scan attached.", "Sent from the lab."}, reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CContentSetting).Select(Function(c) c.Content))
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnThePageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pairView As Form = ShowFunction(view, CiOpPh20PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim pairs As ListView = Find(Of ListView)(pairView, "lstData")
        ' The user picks the free second pair and gives it a prefix and a suffix.
        pairs.SelectedItems.Clear()
        ' Row 1 is the free second pair; the first pair keeps its loaded values.
        pairs.Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(pairView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' The first pair keeps its loaded prefix and suffix, and the second holds the values
            ' typed above.
            Assert.Equal({"0", "9"}, .PrefixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSetting).Select(Function(p) p.Prefix))
            Assert.Equal({"#", "*"}, .SuffixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSetting).Select(Function(p) p.Suffix))
        End With
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CiOpPh20Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' Exports the loaded device together with its management info, using CryptoKey.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' SaveLocalFile reads the export with the first key and writes saved.dat with the second;
        ' both keys are the same here.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' The plug-in is given only the file name; the window loads from it under local-file
        ' management.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        ' User names are compared in order between the live window and the window opened from the
        ' file.
        Assert.Equal(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName),
                     opened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub ExportLeavesTheDevicesManagementInfoAsItWas()
        Dim plugin As CiOpPh20Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        ' The firmware version is read before the export and compared after, so the export must
        ' leave the window's management info unchanged.
        Dim version As String = view.TargetDeviceManagementInfo.FWVersion
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, view.TargetDeviceManagementInfo, Path.Combine(m_Folder, "exported.dat"), CryptoKey))
        Assert.Equal(version, view.TargetDeviceManagementInfo.FWVersion)
    End Sub

End Class
