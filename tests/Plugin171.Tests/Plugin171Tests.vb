' Runs the IcarusPh10 plug-in end to end against an in-process OpenApiDevice.DeviceServer that
' serves a copy of device-v65.xml from a fresh temporary folder. Each test builds a plug-in with
' NewPlugin and opens its window with Open, which fills in the admin password and waits until
' TargetDevice is loaded. It then works the window's pages and dialogs, presses the main write
' button, and opens a second plug-in on the same server to check what the device now holds. The
' constructor and Dispose bracket every test instance, so each test gets its own folder, server
' and windows. RestartDevice edits the served XML, and it has to run before a test's first
' NewPlugin because the server's port is read when the plug-in is built.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Main

''' <summary>
''' Plug-in 171 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV65.Tests' device-v65.xml.
''' </summary>
Public Class Plugin171Tests
    Implements IDisposable

    ''' <summary>
    ''' The admin password is given to the management info and typed into the SDK's password boxes;
    ''' WrongAdminPasswordIsRefused shows that ConfirmAdmin accepts this value for the served
    ''' device.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' The same string is the plug-in's CryptoKey and the key of every export and save, so a file
    ''' written through one plug-in instance can be read by the next; a different key is refused.
    ''' </summary>
    Private Const CryptoKey As String = "plugin171-tests"
    ''' <summary>
    ''' A GUID in "N" form (32 hex digits, no hyphens) gives each test instance its own folder, so
    ''' device.xml, exported files and saved files are never shared between tests.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin171Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' This field is not ReadOnly because RestartDevice replaces the server; Dispose stops
    ''' whichever server is current.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Collects every window Open creates so that Dispose can close them all.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        ' The XML is copied rather than served in place, so RestartDevice can rewrite it and the
        ' server can change it without touching the file in the output folder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v65.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' NewPlugin reads the port back from m_Device.Port instead of assuming one, so whatever
        ' port the server ends up on is the one the plug-in dials.
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Windows are disposed first, then the server is stopped, and the folder is deleted last,
        ' because the server was built on the device.xml inside it.
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing, Optional ByVal everyFunction As Boolean = False) As CIcarusPh10Plugin
        ' DataFolderPath alone ends with a separator. The local-file tests pass only a file name
        ' such as "saved.dat" and save that file into m_Folder, so they rely on the name being
        ' read under this folder.
        Dim plugin As New CIcarusPh10Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin171Tests"}
        ' The host address points the plug-in at the loopback server on its current port.
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' The address book and the users and tracks (Authentication) are read, nothing else, unless
        ' every function is, as the program's device list gives them.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            Dim config As New CLoadConfig(func)
            ' For example, with everyFunction False only Address and Authentication get DoLoad
            ' True, and every other function stays unloaded; with True every function is loaded.
            config.DoLoad = everyFunction OrElse func = PluginDefine.CEnumDefine.EFunction.Address OrElse func = PluginDefine.CEnumDefine.EFunction.Authentication
            dmi.LoadConfigList.Add(config)
        Next
        ' Without a file name the device is read over the network; with one, the management info
        ' switches to local-file management on that name.
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button.
    ''' </summary>
    Private Function Open(ByVal plugin As CIcarusPh10Plugin) As FDeviceView
        ' The password is set directly on AdminInfo before the form is requested, in place of the
        ' program's ConfirmAdmin step.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' IsType fails the test here if GetDeviceInfoForm returns any other kind of form.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        ' Show runs inside Answering so that the password prompt raised by the load is filled in
        ' by TypeAdminPassword instead of blocking the test.
        Answering(Sub()
                      view.Show()
                      ' The load starts when the window is shown, and TargetDevice stays Nothing
                      ' until it finishes, so the loop pumps messages with DoEvents for up to 30
                      ' seconds.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, AddressOf TypeAdminPassword)
        ' If the 30 seconds run out, the test fails here rather than handing back a window whose
        ' device never loaded.
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>SdkLibV65's load asks the password in its own view (txtPassword_No, txtPasswordConfirm_No).</summary>
    Private Shared Sub TypeAdminPassword(ByVal dialog As Form)
        ' The handler is called for every dialog, so names missing from a dialog simply find
        ' nothing. The True argument searches nested containers as well as the top level.
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No"}
            For Each box As Control In dialog.Controls.Find(name, True)
                box.Text = Password
            Next
        Next
    End Sub

    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        ' Only entries flagged Registered are kept, which drops free slots, and names come back in
        ' collection order. For the served data the result is {"Sales", "Support", "Accounts"}.
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    <Fact>
    Public Sub GroupTextAndPageNamePagesOpen()
        ' Every function is loaded, so the group, text and page-name pages have data to open on.
        Dim view As FDeviceView = Open(NewPlugin(everyFunction:=True))

        Assert.True(ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressGroupType, "MfpGroupSetting").Visible)
        Assert.True(ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressTextType, "MfpTextSetting").Visible)
        Assert.True(ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressPageName, "MfpPageNameSetting").Visible)
    End Sub

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin(everyFunction:=True))

        ' The device model is checked first, then the page's list, so a failure points either at
        ' the load or at the display.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))

        Dim abbrView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The list also holds free rows, so only the first three are compared. SubItems(2) holds
        ' the name column and SubItems(4) the address column.
        Assert.Equal({"Sales", "Support", "Accounts"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        Assert.Equal({"sales@example.com", "support@example.com", "accounts@example.com"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(4).Text))
        ' The users', tracks' and device's pages open on the loaded data.
        ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType, "MfpDeviceInfo")
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CIcarusPh10Plugin = NewPlugin()
        ' Starting at True means Assert.False can only pass if ConfirmAdmin itself returned False.
        Dim confirmed As Boolean = True
        ' Answering keeps any refusal message box from blocking the test.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        ' The same plug-in instance accepts the right password after refusing a wrong one.
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowAndWrittenIsOnTheDeviceWhenOpenedAgain()
        ' The default NewPlugin loads only the address book and authentication, which is enough
        ' for the speed-dial page.
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstAbbr")
        ' Item 1 is the second entry, Support, and it is expected back in the middle position
        ' under its new name.
        list.Items(1).Selected = True
        ' Exactly one dialog, the single-entry editor, has to appear, and its name box is filled
        ' before the editor's default button closes it.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' Pressing the main window's write button sends the edited entries to the device.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A fresh plug-in and window read the device again, so the assertion sees what the server
        ' holds rather than the first window's memory.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialGivenAnEmailAddressOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' A free number (the stand-in holds 1 to 3) first asks its send mode, then the editor shows that mode's page.
        Find(Of ListView)(abbrView, "lstAbbr").Items(3).Selected = True
        ' A free slot asks for its send mode first and then opens the editor, so two dialogs are
        ' expected in that order.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box sits inside the UCtlEmail user
                                                                      ' control, so Find is applied twice, first to the
                                                                      ' dialog and then to the control.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' abbrs(3) is the fourth entry, the slot that was free before the write.
        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub PageNameEditedOnItsPageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pageView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressPageName, "MfpPageNameSetting")
        ' On the page-name page the list is lstTitle, and its row 0 is the first page.
        Dim pages As ListView = Find(Of ListView)(pageView, "lstTitle")
        pages.Items(0).Selected = True
        Assert.Equal({"FPageNameEdit"}, Answering(Sub() Find(Of Button)(pageView, "btnEdit_AcsD").PerformClick(),
                                                  Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Front desk"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' ProgramPageNameList(0) matches row 0, the row that was edited.
        Assert.Equal("Front desk", reopened.TargetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(0).Name)
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnItsPageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first free key (the stand-in holds keys 1 and 2): its mouse-up turns
        ' the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' The third row has an empty name, which marks it as the first free key after the two held
        ' keys.
        Assert.Equal({"Scan to sales", "Scan to share", ""}, keys.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        keys.Items(2).Selected = True
        ' OnMouseUp is Protected, so it is called through reflection. Setting Selected alone does
        ' not raise the mouse-up that enables the page's buttons; the event is a left click at (4,
        ' 4) with one click and no wheel delta.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then its editor (176's), where the user names it
        ' and types the address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      ' In this editor the name box is a PsaInputText, not
                                                                      ' the plain TextBox used by the speed-dial editor.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' ProgramKeyCollection(2) is the third key, the free row that was selected.
        Dim key As CProgramKey = reopened.TargetDevice.DeviceData.Address.ProgramKeyCollection(2)
        Assert.Equal("Lab mail", key.Name)
        ' SendMode is compared as the string "Email", the mode picked with rdoEmail_Acs.
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CIcarusPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' The loaded device is exported with the plug-in's key to a file that SaveLocalFile then
        ' takes as its source.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        ' SaveLocalFile reads the exported file with one key and writes saved.dat with the other;
        ' here both are CryptoKey.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        ' Appending ".9" makes the device's SysObjectId differ from the one in the exported file,
        ' so the save returns False.
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' This plug-in reads saved.dat as a local file rather than reading the device, so matching
        ' entries show the round trip kept the data.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub UserFollowsItsTrackWhenAnEarlierTrackIsDeletedAndTheLocalFileWritten()
        RestartDevice(Sub(data)
                          ' local-name() matches the TrackType element whatever namespace it is
                          ' in; switching it to AccountPassword turns on account tracks.
                          data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "AccountPassword"
                          ' A TrackCounter item is added to the device's item list, as the track
                          ' tests need it.
                          data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
                      End Sub)
        Dim plugin As CIcarusPh10Plugin = NewPlugin()
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' The file is exported from the device as changed by RestartDevice, so the saved file
        ' carries account tracks.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(Open(plugin).TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' Office (1) is deleted on the tracks page; bob's Lab (2) becomes track 1, and bob goes with it.
        Dim view As FDeviceView = Open(NewPlugin("saved.dat", everyFunction:=True))
        Dim trackView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Find(Of ListView)(trackView, "lstTrack").Items(0).Selected = True
        ' Row 0 is the first track, Office, and deleting it leaves Lab as the only track.
        Answering(Sub() Find(Of Button)(trackView, "btnDelete_Acs").PerformClick())
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' Reopening saved.dat reads the written file, not the device, which the write never
        ' touched.
        Dim auth As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication = Open(NewPlugin("saved.dat")).TargetDevice.DeviceData.Authentication
        ' The remaining track is renumbered, so the single entry reads "1 Lab" rather than keeping
        ' ID 2.
        Assert.Equal({"1 Lab"}, auth.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackID & " " & t.TrackSetting.TrackName))
        ' The second user's TrackID follows the renumbering from 2 to 1, so the user stays on the
        ' same track.
        Assert.Equal("1", auth.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting.TrackID)
    End Sub

    ''' <summary>Answers the backup import's file dialog with the file and its key prompt with the key.</summary>
    Private Shared Sub ChooseBackup(ByVal dialog As Form, ByVal fileName As String, ByVal key As String)
        ' GetField returns Nothing for form types without an "owner" field, so only forms whose
        ' owner is a FileDialog are handled as the file dialog.
        Dim owner As Reflection.FieldInfo = dialog.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If owner IsNot Nothing AndAlso TypeOf owner.GetValue(dialog) Is FileDialog Then
            For Each box As Control In dialog.Controls
                ' GetType() Is matches exactly ComboBox, excluding subclasses, and the DropDown
                ' style picks the editable file-name box.
                If box.GetType() Is GetType(ComboBox) AndAlso CType(box, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then box.Text = fileName
            Next
        ElseIf dialog.Name = "FInputCryptoKey" Then
            Find(Of TextBox)(dialog, "txtKey").Text = key
        End If
    End Sub

    ''' <summary>The device's data as loaded, changed by the caller where it gives a change, exported as a backup file with the plug-in's key.</summary>
    Private Function Backup(Optional ByVal change As Action(Of DRADEVIO.bt.psa.v4.DataObjectV65.CDevice) = Nothing) As String
        ' The backup is taken through its own plug-in and window, apart from the window the test
        ' goes on to use.
        Dim plugin As CIcarusPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim fileName As String = Path.Combine(m_Folder, "backup.bin")
        ' The change is made only to the loaded device in memory before export, so the file holds
        ' it while the device does not.
        If change IsNot Nothing Then change(view.TargetDevice)
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, fileName, CryptoKey))
        Return fileName
    End Function

    <Fact>
    Public Sub AddressBookImportedFromABackupFileWithItsKeyOnly()
        ' Only the backup file carries the renamed second entry; the device keeps its own name for
        ' it.
        Dim file As String = Backup(Sub(device) device.DeviceDataB02.Address.AbbrCollection(1).Name = "Imported desk")

        ' A wrong key: the file is not read, and the message says so (Mono's message box keeps its text in msgbox_text).
        Dim wrongKey As FDeviceView = Open(NewPlugin())
        ShowFunction(wrongKey, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim said As New List(Of Object)
        ' MenuItem_0_3_0 starts the import, and the handler answers the file dialog and the key
        ' prompt, then records any message-box text.
        Answering(Sub() ClickMenu(wrongKey, "MenuItem_0_3_0"),
                  Sub(dialog)
                      ChooseBackup(dialog, file, "wrong key")
                      ' The field is read through reflection where the dialog's type has it; other
                      ' dialogs add nothing.
                      Dim text As Reflection.FieldInfo = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                      If text IsNot Nothing Then said.Add(text.GetValue(dialog))
                  End Sub)
        Assert.DoesNotContain("Imported desk", wrongKey.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Select(Function(a) a.Name))
        ' Single requires exactly one message, and it must equal the resource text for a key that
        ' does not match the file.
        Assert.Equal(Library.CResource.GetResource("Message_FailedFileUnmatchPassword", "", ""), Assert.Single(said))

        ' Its key: the backup's entries are the window's, to be written, and on the device when it is opened again.
        Dim rightKey As FDeviceView = Open(NewPlugin())
        ShowFunction(rightKey, CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The same import with CryptoKey reads the file into this window's address book.
        Answering(Sub() ClickMenu(rightKey, "MenuItem_0_3_0"), Sub(dialog) ChooseBackup(dialog, file, CryptoKey))
        ' After the import and before any write, the renamed entry is already in the window's
        ' device data.
        Assert.Contains("Imported desk", rightKey.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Select(Function(a) a.Name))
        Answering(Sub() Find(Of Button)(rightKey, "btnWrite_AcsD").PerformClick())
        ' After the write, a reopened device lists the imported name in the second position.
        Assert.Equal({"Sales", "Imported desk", "Accounts"}, Registered(Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    ''' <summary>Restarts the stand-in on its data as the caller changes it.</summary>
    Private Sub RestartDevice(ByVal change As Action(Of Xml.XmlDocument))
        ' The server is stopped before its XML is rewritten.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        change(data)
        data.Save(Path.Combine(m_Folder, "device.xml"))
        ' A new server is built on the edited file and started. Plug-ins created before this call
        ' keep the old port, so tests call it before NewPlugin.
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)
    End Sub

    <Fact>
    Public Sub AuthRestoreWritesTheBackupsAuthSettingsToTheDevice()
        ' A device with a hard disk (the menu item needs one, and then user boxes, none here) whose
        ' users count on account tracks; the track counters a restore writes back are kept apart.
        RestartDevice(Sub(data)
                          ' An installed hard disk is needed for the restore menu item to be
                          ' offered.
                          data.SelectSingleNode("//Option/Hdd/*[local-name()='Installed']").InnerText = "true"
                          data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "AccountPassword"
                          ' An empty UserBoxList, keyed by BoxID over BoxInfo entries, gives the
                          ' device user boxes with none in them.
                          Dim boxes As Xml.XmlElement = data.CreateElement("UserBoxList")
                          boxes.SetAttribute("List", "BoxInfo")
                          boxes.SetAttribute("Key", "BoxID")
                          data.SelectSingleNode("/Device/Items").AppendChild(boxes)
                          data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
                      End Sub)
        ' The backup is exported from the changed device, so it carries the account tracks and the
        ' hard disk.
        Dim file As String = Backup()

        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim results As New List(Of String)
        ' The backup file and its key, then the wizard: its confirm page, then its result page.
        Assert.Equal({"", "FInputCryptoKey", "AuthRestoreWizard", "AuthRestoreWizard"}, Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                                                             Sub(dialog)
                                                                                                 ChooseBackup(dialog, file, CryptoKey)
                                                                                                 ' Result labels are collected from every dialog, and
                                                                                                 ' Single below requires exactly one of them across
                                                                                                 ' the four.
                                                                                                 results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))
                                                                                             End Sub))
        ' The comparison ignores case, so the test fails on any casing of "write error" in the
        ' result text.
        Assert.DoesNotContain("write error", Assert.Single(results), StringComparison.OrdinalIgnoreCase)

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Only Registered tracks are compared, so free track slots do not count.
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub ChangeAuthModeWizardWritesTheNewMode()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        ' The AuthRoot node is selected so that the wizard menu item acts on it; Single requires
        ' exactly one node tagged with that type.
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthRootType.Equals(n.Tag))
        ' The wizard: its mode page, where the account track mode is chosen, then its write-start page.
        Assert.Equal({"FWizardMain", "FWizardMain"}, Answering(Sub() ClickMenu(view, "MenuItem_0_7"),
                                                               Sub(dialog)
                                                                   For Each list As ListView In dialog.Controls.Find("lstAuthTemplate", True)
                                                                       ' On the page that holds lstAuthTemplate, exactly
                                                                       ' one item must be tagged TrackAccount, and that
                                                                       ' item is selected.
                                                                       Assert.Single(list.Items.Cast(Of ListViewItem), Function(i) CAuthSetting.EAuthModeSimple_MideVan.TrackAccount.Equals(i.Tag)).Selected = True
                                                                   Next
                                                               End Sub))

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' The reopened device reports TrackAccount, so the wizard's write reached the device.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.TrackAccount, reopened.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' The copied user has Felica card data while the target device expects Mifare cards.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' GetPasteEnableData is called with Nothing for its other arguments, and exactly one
        ' pasteable user has to come back.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The pasted user's card data is emptied because its card type does not match the
        ' device's.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The copied user keeps its card method, type and data, so the paste works on a separate
        ' object.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub ChangeAuthModeFromUserAuthWithAccountTracksOffersTheOtherModesAndWritesTheOneChosen()
        ' Account tracks, and their counters, which the write sets again when the new mode keeps tracks.
        RestartDevice(Sub(data)
                          data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "AccountPassword"
                          data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
                      End Sub)
        Dim view As FDeviceView = Open(NewPlugin())
        ' This checks the starting mode, so the offered list below is known to belong to
        ' UserAuthAndTrack.
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, view.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        Dim tree As TreeView = Find(Of TreeView)(view, "tvwFunction")
        tree.SelectedNode = Assert.Single(Flatten(tree.Nodes), Function(n) CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthRootType.Equals(n.Tag))
        Dim offered As New List(Of Object)
        Answering(Sub() ClickMenu(view, "MenuItem_0_7"),
                  Sub(dialog)
                      ' Only visible template lists are read, which skips copies on pages the
                      ' wizard is not showing.
                      For Each list As ListView In dialog.Controls.Find("lstAuthTemplate", True).Where(Function(c) c.Visible)
                          offered.AddRange(list.Items.Cast(Of ListViewItem).Select(Function(i) i.Tag))
                          Assert.Single(list.Items.Cast(Of ListViewItem), Function(i) CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer.Equals(i.Tag)).Selected = True
                      Next
                  End Sub)
        ' Exactly these two modes, in this order, are offered from the starting mode.
        Assert.Equal(New Object() {CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer}, offered)

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal(CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, reopened.TargetDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
    End Sub

    <Fact>
    Public Sub TrackRenamedInItsEditorIsWrittenOverItself()
        RestartDevice(Sub(data)
                          data.SelectSingleNode("//AuthSetting/TrackMode/*[local-name()='TrackType']").InnerText = "AccountPassword"
                          data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
                      End Sub)
        ' The tracks page marks the edited track Modified: the write sends it over itself, under its ID.
        Dim view As FDeviceView = Open(NewPlugin(everyFunction:=True))
        Dim trackView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' Row 0 is track 1, the track that gets renamed.
        Find(Of ListView)(trackView, "lstTrack").Items(0).Selected = True
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog) Find(Of TextBox)(dialog, "txtTrackName").Text = "Front office"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim tracks = Open(NewPlugin()).TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo)
        ' Both tracks keep their IDs, and only track 1's name changes.
        Assert.Equal({"1 Front office", "2 Lab"}, tracks.Select(Function(t) t.TrackSetting.TrackID & " " & t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub AuthServerEditedOnItsPageIsWrittenAndReadBack()
        ' SdkLibV65 writes the auth settings where the users are loaded too, as the program loads them.
        Dim view As FDeviceView = Open(NewPlugin(everyFunction:=True))
        Dim serverView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType, "MfpServerSetting")
        Dim rows As ListView = Find(Of ListView)(serverView, "lstTitle")
        ' The selection is cleared first so that only row 0 is selected when Edit is clicked.
        rows.SelectedItems.Clear()
        rows.Items(0).Selected = True
        ' Only the LDAP editor is expected for row 0, and its name and address boxes are
        ' overwritten.
        Assert.Equal({"FEditLDAP"}, Answering(Sub() Find(Of Button)(serverView, "btnEdit_AcsD").PerformClick(),
                                              Sub(dialog)
                                                  Find(Of TextBox)(dialog, "txtServerName").Text = "ldap2"
                                                  Find(Of TextBox)(dialog, "txtServerAddress").Text = "ldap2.psa.test"
                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim server = Open(NewPlugin()).TargetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(0)
        ' The server is read back from the reopened device's first server entry.
        Assert.Equal({"ldap2", "ldap2.psa.test"}, {server.ServerName, server.LdapServerInfo.ServerAddress})
    End Sub

    <Fact>
    Public Sub EveryServerTypeOfferedForAFreeSlotOpensItsEditor()
        Dim view As FDeviceView = Open(NewPlugin(everyFunction:=True))
        Dim serverView As Form = ShowFunction(view, CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType, "MfpServerSetting")
        Dim rows As ListView = Find(Of ListView)(serverView, "lstTitle")
        Dim offered As New List(Of String)
        Dim opened As New List(Of String)
        ' count starts at 1 so the loop runs at least once; the type dialog then sets it to its
        ' number of choices. For example, with four choices the loop runs four rounds and selects
        ' index 0, 1, 2 and 3.
        Dim count As Integer = 1
        Do While offered.Count < count
            ' The slot freed (deleted), Edit asks its type first, then opens that type's editor.
            rows.SelectedItems.Clear()
            rows.Items(0).Selected = True
            ' Row 0 is deleted each round, so Edit always finds a free slot that asks for its
            ' type.
            Answering(Sub() Find(Of Button)(serverView, "btnDelete_Acs").PerformClick())
            ' Only dialog names starting with "FEdit" are kept, so the type dialog itself is not
            ' counted among the editors.
            opened.AddRange(Answering(Sub() Find(Of Button)(serverView, "btnEdit_AcsD").PerformClick(),
                                      Sub(dialog)
                                          If dialog.Name = "FSelectMode" Then
                                              ' Single fails the test if the type dialog holds
                                              ' anything other than exactly one ComboBox.
                                              Dim choice As ComboBox = dialog.Controls.OfType(Of ComboBox).Single()
                                              count = choice.Items.Count
                                              choice.SelectedIndex = offered.Count
                                              offered.Add(CStr(choice.SelectedItem))
                                          Else
                                              For Each box As TextBox In dialog.Controls.OfType(Of TextBox)()
                                                  ' The port box gets "389", and every other text box
                                                  ' gets "psa", so each editor has values in all of
                                                  ' its boxes before it closes.
                                                  box.Text = If(box.Name = "txtPortNo", "389", "psa")
                                              Next
                                          End If
                                      End Sub).Where(Function(n) n.StartsWith("FEdit")))
        Loop
        ' The types are compared in the order the combo box lists them.
        Assert.Equal({"ActiveDirectory", "Ntlm", "Ntlmv2", "Ldap"}, offered)
        ' Each type opens its own editor, in the same order as the offered types.
        Assert.Equal({"FEditActiveDirectory", "FEditNTLMv1", "FEditNTLMv2", "FEditLDAP"}, opened)
    End Sub

End Class
