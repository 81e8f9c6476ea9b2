' End-to-end xUnit tests that drive the device-management plug-in through its WinForms windows
' against a device server run in the same process. Each test gets a fresh temporary folder holding
' its own copy of the device XML, and a server built from that copy. A test builds a plug-in with
' NewPlugin, loads it through Open, and then works the pages with ShowFunction, Find and
' ClickMenu. The modal dialogs along the way are answered either by Answering or by timers that
' poll for the topmost modal form. Edits are sent with the window's write button and checked by
' opening a second, fresh plug-in against the same server, so the server's state carries over
' between opens within one test. Dispose closes every window Open registered, stops the server and
' deletes the folder.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main

''' <summary>
''' Plug-in 169 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV345.Tests' device-v345.xml.
''' </summary>
Public Class Plugin169Tests
    Implements IDisposable

    ''' <summary>
    ''' The admin password used by every Open, by the super-restore plug-in and by the raw login
    ''' request. WrongAdminPasswordIsRefused expects the device to accept this value and refuse
    ''' another one.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' One key both encrypts and decrypts every file the tests make: the exported data, the saved
    ''' local file and the super-restore backup. A file written under it can therefore be read back
    ''' by the plug-in, which carries the same key.
    ''' </summary>
    Private Const CryptoKey As String = "plugin169-tests"
    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own folder and device
    ''' file. The "N" format gives 32 hex digits with no dashes.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin169Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' This field is not ReadOnly because SuperRestoreWritesTheSavedFileBackToTheDevice stops this
    ''' server and replaces it with one built from an edited device file.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every device window Open creates is added here and disposed in Dispose before the server
    ''' stops.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    ''' <summary>
    ''' The tests work on a copy of device-v345.xml, so writes and the XML edit in the super-restore
    ''' test never touch the file beside the test assembly.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v345.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        ' Start is given 0, and NewPlugin reads the port back from m_Device.Port, so every plug-in
        ' addresses whatever port this server reports.
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Windows are disposed first, then the server is stopped, then the folder is removed. Deleting
    ''' recursively also removes the files the tests wrote into it, such as exported.dat, saved.dat,
    ''' superrestore.bin and the tab text files.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CGsMiOpPh10Plugin
        ' DataFolderPath ends with a directory separator, while the log and help paths do not. The
        ' local file and super-restore file names the tests pass are bare names of files placed in
        ' this same folder.
        Dim plugin As New CGsMiOpPh10Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin169Tests"}
        ' The host address is the loopback address plus the server's own port, so every plug-in
        ' made in one test talks to the same server.
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' The address book and the users and tracks (Authority) are read, and a super restore is
        ' looked for (CONFIGSET_F), nothing else.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            Dim config As New CLoadConfig(func)
            ' Only these three functions load; every other function keeps DoLoad False.
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.AddressBook OrElse func = PluginDefine.CEnumDefine.EFunction.Authority OrElse func = PluginDefine.CEnumDefine.EFunction.CONFIGSET_F)
            dmi.LoadConfigList.Add(config)
        Next
        ' With a file name, the management info is switched to local-file mode, so the plug-in
        ' opens saved data instead of reading the server.
        ' LocalFileSavedAndOpenedAgainGivesTheSameData passes "saved.dat".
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
    Private Function Open(ByVal plugin As CGsMiOpPh10Plugin) As FDeviceView
        ' Setting the password here takes the place of the ConfirmAdmin step before
        ' GetDeviceInfoForm.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        Dim view As FDeviceView = Nothing
        ' Assert.IsType both checks and casts. The form is requested inside Answering, so a dialog
        ' raised while it is built is answered too.
        Answering(Sub() view = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm()))
        ' The view is registered before it is shown, so Dispose closes it even if the load below
        ' fails.
        m_Views.Add(view)
        ' The window loads the device only once it is shown. Messages are pumped until
        ' TargetDevice is set or 30 seconds pass. Any password prompt on the way is filled in with
        ' the admin password.
        Answering(Sub()
                      view.Show()
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog, Password))
        ' If the load timed out, this assertion fails here instead of a later test failing on a
        ' null TargetDevice.
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>
    ''' Returns the names of entries flagged Registered, in collection order. Entries flagged
    ''' Appended by an import, and free numbers, are left out, which is why the import tests still
    ''' see exactly the three entries read from the device.
    ''' </summary>
    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    ''' <summary>
    ''' Keeps every track, including those with empty names, so callers that want only used tracks
    ''' filter out "" themselves.
    ''' </summary>
    Private Shared Function TrackNames(ByVal view As FDeviceView) As IEnumerable(Of String)
        Return view.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Select(Function(t) t.TrackSetting.TrackName).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' The device file holds registered speed dials 1 to 3; this checks they arrive in number
        ' order.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        ' Only users of type "User" are compared, so admin and public accounts on the device do
        ' not enter the list.
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Equal({"Office", "Lab"}, TrackNames(view))

        Dim abbrView As Form = ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Sub-item 2 of each row is the entry name. Rows for free numbers have an empty name and
        ' are dropped, so the page must show the same three names as the data.
        Assert.Equal({"Sales", "Support", "Accounts"}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).Where(Function(t) t <> ""))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CGsMiOpPh10Plugin = NewPlugin()
        Dim confirmed As Boolean = True
        ' confirmed starts as True so that the assertion below proves the call returned False. The
        ' call runs inside Answering because a refusal may raise a message box.
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        ' The right password on the same plug-in is accepted, so a refusal does not block a later
        ' try.
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstAbbr")
        ' The page opens with its first row selected.
        list.Items(0).Selected = False
        ' Exactly one row, the second speed dial, ends up selected, so the editor opens on that
        ' entry. The result is the list of dialogs seen, which must be a single editor.
        list.Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' The write button sends the edited data to the server. The fresh plug-in below reads it
        ' back, with the other two entries unchanged and in place.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialGivenAnEmailAddressOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstAbbr")
        ' The first free number (the stand-in holds 1 to 3) asks its send mode, then the editor shows
        ' the e-mail page, where the user names the entry and types its address.
        list.SelectedItems.Clear()
        ' Row index 3 is the fourth number, the first one the device file leaves free. Its edit
        ' shows the send-mode choice before the editor, in that order.
        list.Items(3).Selected = True
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      ' The address box sits inside the e-mail control, so
                                                                      ' it is found within that control rather than on the
                                                                      ' dialog directly.
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        ' Index 3 is speed dial 4, the entry just written.
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CGsMiOpPh10Plugin = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' The loaded device and its management info are exported to an encrypted file.
        ' SaveLocalFile then reads it with one key and writes saved.dat with the other; both keys
        ' are the same here.
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(view.TargetDevice, plugin.TargetDeviceManagementInfo, exported, CryptoKey))

        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' Opening through a local file name must give the same registered entries and track names
        ' as the view that read the server.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal(TrackNames(view), TrackNames(opened))
    End Sub

    <Fact>
    Public Sub SuperRestoreWritesTheSavedFileBackToTheDevice()
        ' The file a wizard saves before it changes the device's auth settings, here with the
        ' tracks renamed; the management info asks for it to be written back. The device counts
        ' by account tracks only (no user authentication), as the auth restore test of 172 has it.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        data.SelectSingleNode("//AuthSetting/AuthMode/AuthType").InnerText = "None"
        data.Save(Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)
        Dim plugin As CGsMiOpPh10Plugin = NewPlugin()
        ' Copy keeps the renames below off the device the view holds. The backup carries the
        ' renamed tracks while the server keeps the old names.
        Dim saved As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice = Open(plugin).TargetDevice.Copy
        saved.DeviceDataB02.Authentication.TrackCollection.Item(0).TrackSetting.TrackName = "Office saved"
        saved.DeviceDataB02.Authentication.TrackCollection.Item(1).TrackSetting.TrackName = "Lab saved"
        ' The backup pairs the converted management info with the edited copy, tagged as an
        ' auth-restore-wizard backup. Its file name matches the name SuperRestoreInfo is given
        ' below.
        Dim backup As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(MainControl.CConvertUtil.ConvertDeviceManagementInfo(plugin.TargetDeviceManagementInfo), saved, CBackupConst.EFunctionType.AuthRestoreWizard)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(backup, Path.Combine(m_Folder, "superrestore.bin"), CryptoKey))

        Dim restoring As CGsMiOpPh10Plugin = NewPlugin()
        ' Only a bare file name is set, so the file saved above in the test folder is the one
        ' looked up.
        restoring.TargetDeviceManagementInfo.SuperRestoreInfo.Enable = True
        restoring.TargetDeviceManagementInfo.SuperRestoreInfo.FileName = "superrestore.bin"
        ' The restore writes the auth settings of a device whose auth settings the program loads.
        restoring.TargetDeviceManagementInfo.LoadConfigList.ItemByFunction(PluginDefine.CEnumDefine.EFunction.Authentication).DoLoad = True
        restoring.TargetDeviceManagementInfo.AdminInfo.Password = Password
        Dim view As Form = Nothing
        ' The wizard: its start page, the choice (restore), the progress page, which goes on by
        ' itself when the restore has ended, and the result page.
        Dim asked As List(Of String) = Answering(Sub() view = restoring.GetDeviceInfoForm(), Sub(dialog) TypePassword(dialog, Password))
        Assert.Contains("FSuperRestoreWizard", asked)
        Assert.IsType(Of FDeviceView)(view)
        m_Views.Add(view)
        ' After the restore has run, the plug-in has turned the request off again.
        Assert.False(restoring.TargetDeviceManagementInfo.SuperRestoreInfo.Enable)

        ' A fresh plug-in reads the server, so the restored track names must now be on the device.
        Assert.Equal({"Office saved", "Lab saved"}, TrackNames(Open(NewPlugin())))
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers, as a user would, the file dialog (with the path), a
    ''' message box, and the pages of the import wizard (165): the first send mode offered, the delimiter as found, each
    ''' field on the column at its own position, every record. Returns the dialogs seen.
    ''' </summary>
    Private Shared Function Importing(ByVal action As Action, ByVal fileName As String) As List(Of String)
        ' seen lists the type names of the dialogs answered, in order. answered holds the wizard
        ' pages already handled, so each one is handled once.
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        ' BeginInvoke queues the click on the page's message loop. The Tick handler therefore
        ' returns before the click closes the page or opens the next modal one, rather than that
        ' dialog running inside the handler.
        Dim click As Action(Of Form, String) = Sub(f, name) f.BeginInvoke(New Action(AddressOf Find(Of Button)(f, name).PerformClick))
        ' OnActivated is protected, so it is reached by reflection. Raising Activated lets a page
        ' fill its list even when its window never got focus; it is used only when a list is still
        ' empty.
        Dim activate As Action(Of Form) = Sub(f) GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
        ' The timer ticks on the UI thread every 100 ms, also while a modal dialog runs its own
        ' loop, which is what lets it answer dialogs opened by the action.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The last open form that is modal and visible is the most
                                   ' recently opened dialog, the one waiting for input.
                                   Dim page As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                   If page Is Nothing Then Return
                                   ' A wizard page is answered once; the file dialog and a message box on it until they close.
                                   If page.GetType().Name.StartsWith("F") AndAlso Not answered.Add(page) Then Return
                                   seen.Add(page.GetType().Name)
                                   Select Case page.GetType().Name
                                       Case "FFileImportFileSelecter"
                                           Dim modes As CheckedListBox = Find(Of CheckedListBox)(page, "clbSendMode")
                                           ' The first send mode is both selected and checked
                                           ' before going on.
                                           modes.SelectedIndex = 0
                                           modes.SetItemChecked(0, True)
                                           click(page, "btnNext_Acs")
                                       Case "FCsvTextDelimiterSetting"
                                           If Find(Of ListView)(page, "lstData").Items.Count = 0 Then activate(page)
                                           click(page, "btnNext_Acs")
                                       Case "FCsvTextItemSetting"
                                           Dim items As ListView = Find(Of ListView)(page, "lstItems")
                                           Dim columns As ListView = Find(Of ListView)(page, "lstColumns")
                                           If items.Items.Count = 0 Then activate(page)
                                           ' Item i is paired with column i up to the shorter
                                           ' list. For example, three fields against three columns
                                           ' sets pairs 0–0, 1–1 and 2–2; with four fields, only
                                           ' the first three are set.
                                           For i As Integer = 0 To Math.Min(items.Items.Count, columns.Items.Count) - 1
                                               ' Each pair is set with exactly one item and one
                                               ' column selected, so btnSet_Acs maps only that
                                               ' pair.
                                               items.SelectedIndices.Clear() : items.Items(i).Selected = True
                                               columns.SelectedIndices.Clear() : columns.Items(i).Selected = True
                                               Find(Of Button)(page, "btnSet_Acs").PerformClick()
                                           Next
                                           click(page, "btnNext_Acs")
                                       Case "FFileImportSelectRecord"
                                           Dim list As ListView = Find(Of ListView)(page, "lstData")
                                           If list.Items.Count = 0 Then activate(page)
                                           ' Every record is selected and moved over with
                                           ' btnSelect_Acs before the import is started.
                                           For Each item As ListViewItem In list.Items
                                               item.Selected = True
                                           Next
                                           Find(Of Button)(page, "btnSelect_Acs").PerformClick()
                                           click(page, "btnImport_Acs")
                                       Case Else
                                           ' The file dialog (Mono's: the file name box is its editable combo box).
                                           For Each box As ComboBox In Flatten(page).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                               box.Text = fileName
                                           Next
                                           ' The page's accept button confirms the file name just
                                           ' typed. Any form reaching this branch must have an
                                           ' accept button.
                                           page.BeginInvoke(New Action(AddressOf page.AcceptButton.PerformClick))
                                   End Select
                               End Sub
        timer.Start()
        ' The timer is disposed in Finally, so it stops answering even when the action throws and
        ' does not go on answering dialogs opened later.
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Yields each control and then, depth first, all of its children, lazily, so controls nested
    ''' in panels or user controls are reached too.
    ''' </summary>
    Private Shared Function Flatten(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Flatten(c)))
    End Function

    <Fact>
    Public Sub AddressBookImportedFromATabTextFileInTheWindow()
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim file As String = Path.Combine(m_Folder, "abbr.txt")
        ' Two rows of three tab-separated fields: name, reading and mail address. With every field
        ' set to its own column, these land on the entry's name, reading and mail.
        IO.File.WriteAllText(file, "Dana" & vbTab & "dana" & vbTab & "dana@example.com" & vbCrLf & "Eve" & vbTab & "eve" & vbTab & "eve@example.com" & vbCrLf)

        ' The menu item is clicked inside Importing, so the file dialog and every import page are
        ' answered during the click.
        Dim seen As List(Of String) = Importing(Sub() ClickMenu(view, "MenuItem_0_3_0"), file)
        Assert.Contains("FFileImportSelectRecord", seen)
        Dim abbrs As IEnumerable(Of CAbbr) = view.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr)
        ' Imported entries are flagged Appended, not Registered, so the registered names stay the
        ' device's three and the new ones are checked through the full collection.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        Dim dana As CAbbr = Assert.Single(abbrs, Function(a) a.Name = "Dana")
        Assert.Equal(CEnumDefine.EEditFlag.Appended, dana.EditFlag)
        Assert.Equal("dana@example.com", dana.SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Single(abbrs, Function(a) a.Name = "Eve")
    End Sub

    <Fact>
    Public Sub AddressBookSavedAsTabTextFromTheWindow()
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim file As String = Path.Combine(m_Folder, "saved-abbr.txt")

        ' The same helper answers the save: its file dialog gets the path, so the tab text file is
        ' written there.
        Importing(Sub() ClickMenu(view, "MenuItem_0_4_0"), file)
        ' A title row, then a row for each registered entry, its name first.
        Dim rows As String() = IO.File.ReadAllLines(file, System.Text.Encoding.Default)
        Assert.Equal({"Sales", "Support", "Accounts"}, rows.Skip(1).Select(Function(r) r.Split(ControlChars.Tab)(0)))
        ' The message that tells the file is written has its text.
        Assert.NotEmpty(Library.CResource.GetResource("Message_CompleteCreateTabTextFile"))
    End Sub

    <Fact>
    Public Sub TracksImportedFromATabTextFileInTheWindow()
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Dim file As String = Path.Combine(m_Folder, "tracks.txt")
        ' Two rows: a track name and its number, separated by a tab.
        IO.File.WriteAllText(file, "Sales" & vbTab & "1111" & vbCrLf & "Service" & vbTab & "2222" & vbCrLf)

        Importing(Sub() ClickMenu(view, "MenuItem_0_3_0"), file)
        ' The imported tracks follow the device's two tracks, and empty track slots are filtered
        ' out.
        Assert.Equal({"Office", "Lab", "Sales", "Service"}, TrackNames(view).Where(Function(n) n <> ""))
    End Sub

    <Fact>
    Public Sub UsersImportedFromATabTextFileInTheWindow()
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim file As String = Path.Combine(m_Folder, "users.txt")
        ' A single user row: name, password and mail address.
        IO.File.WriteAllText(file, "carol" & vbTab & "pass1" & vbTab & "carol@example.com" & vbCrLf)

        Importing(Sub() ClickMenu(view, "MenuItem_0_3_0"), file)
        Dim carol As CUserInfo = Assert.Single(view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo), Function(u) u.AuthUserSetting.UserName = "carol")
        ' The mail field of the row becomes the user's address.
        Assert.Equal("carol@example.com", carol.AuthUserSetting.Address)
    End Sub

    ''' <summary>The LDAP test server as .ci/setup-ldap.sh wrote it to build/ldap.settings (or PSA_LDAP_SETTINGS).</summary>
    Private Shared Function LdapSettings() As Dictionary(Of String, String)
        ' The environment variable, when set, takes priority over the search through the folders.
        Dim file As String = Environment.GetEnvironmentVariable("PSA_LDAP_SETTINGS")
        If String.IsNullOrEmpty(file) Then
            Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Walks up from the test assembly's folder, parent by parent, until one holds
            ' ldap.settings. If the root is passed, folder becomes Nothing and the assertion below
            ' fails with its message.
            Do Until folder Is Nothing OrElse IO.File.Exists(Path.Combine(folder.FullName, "ldap.settings"))
                folder = folder.Parent
            Loop
            Assert.True(folder IsNot Nothing, "no ldap.settings: run .ci/setup-ldap.sh")
            file = Path.Combine(folder.FullName, "ldap.settings")
        End If
        ' Each line is split at its first "=" only, so a value may itself contain "=". Lines with
        ' no "=" are dropped, and a key given twice makes ToDictionary throw.
        Return IO.File.ReadAllLines(file).Select(Function(l) l.Split({"="c}, 2)).Where(Function(kv) kv.Length = 2).ToDictionary(Function(kv) kv(0), Function(kv) kv(1))
    End Function

    ''' <summary>Takes the directory a test registered out of the user's LDAP server list (the registry key 169 names).</summary>
    Private Shared Sub RemoveLdapDirectory(ByVal directory As String)
        ' The server list is kept in the current user's registry, so an entry a test adds would
        ' stay there for later runs unless it is removed.
        Dim servers As New DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.CProviderDataController(DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant.Fixed.ERegistryHKEYPlace.CURRENT_USER, "SOFTWARE\DRADEVIO\PSDAV4\CORE")
        ' Going from the last index down, a deletion shifts only entries already visited.
        For i As Integer = servers.ProviderDataCollection.Count - 1 To 0 Step -1
            If servers.ProviderDataCollection.Item(i).DirName = directory Then servers.ProviderInfoDelete(i)
        Next
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' The copied user carries card authentication, a card type different from the device's,
        ' and card data.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' Exactly one user is offered for pasting, and its card data comes back empty because the
        ' device uses another card type. The assertion after it shows the user on the clipboard
        ' keeps all three values, so the pasted user is a separate object.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        Assert.Equal("", pasted.UserAuthData.AuthData)
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    ''' <summary>
    ''' Users imported from the LDAP test server (.ci/setup-ldap.sh) from the user page's menu, as a user
    ''' does it: the wizard's password page as it opens, the directory registered through its server
    ''' list, searched with no filter, and every entry found imported.
    ''' </summary>
    <Fact>
    Public Sub UsersImportedFromLdapInTheWindow()
        Dim plugin As CGsMiOpPh10Plugin = NewPlugin()
        ' User authentication is loaded as well as the default functions, so the user page has the
        ' data the LDAP import works on.
        plugin.TargetDeviceManagementInfo.LoadConfigList.ItemByFunction(PluginDefine.CEnumDefine.EFunction.Authentication).DoLoad = True
        Dim view As FDeviceView = Open(plugin)
        ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim ldap As Dictionary(Of String, String) = LdapSettings()
        ' An eight-hex-digit suffix makes the directory name unique per run, and
        ' RemoveLdapDirectory deletes only entries with exactly this name.
        Dim directory As String = "Plugin169Tests " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim seen As New List(Of String)
        ' Counts the ticks on which each modal form has been seen as the topmost one. A count of 0
        ' marks the first sight.
        Dim ticks As New Dictionary(Of Form, Integer)
        ' Makes sure the search is started once; if the Next button is still off after it, the
        ' search page is cancelled instead of searched again.
        Dim searched As Boolean = False
        Dim click As Action(Of Form, String) = Sub(f, name) f.BeginInvoke(New Action(AddressOf Find(Of Button)(f, name).PerformClick))
        Dim activate As Action(Of Form) = Sub(f) GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim page As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                   ' A disabled page is skipped; it is waiting for something else
                                   ' before it takes input.
                                   If page Is Nothing OrElse Not page.Enabled Then Return
                                   ' A page is answered the first time it is seen; one still there later is cancelled.
                                   Dim before As Integer = 0
                                   ticks.TryGetValue(page, before)
                                   ticks(page) = before + 1
                                   If before = 0 Then seen.Add(page.Name)
                                   Select Case page.Name
                                       Case "FUserPasswordTrackSetting"
                                           If before = 0 Then activate(page)
                                           ' On its first sight the page is filled by activation
                                           ' and confirmed. If it is still there on a later tick,
                                           ' it is cancelled.
                                           click(page, If(before = 0, "btnNext_Acs", "btnCancel"))
                                       Case "FSearchAbbrUser"
                                           Dim directories As ComboBox = Find(Of ComboBox)(page, "cmbDirectories")
                                           If before = 0 Then activate(page)
                                           ' The directory is looked for in the combo box by its
                                           ' display text. It is absent until FServerSetting has
                                           ' registered it.
                                           Dim index As Integer = directories.Items.Cast(Of Object).ToList().FindIndex(Function(d) d.ToString() = directory)
                                           If index < 0 Then
                                               ' An unlisted directory opens the server list on the
                                               ' first sight. If it is still unlisted later, the
                                               ' page is cancelled rather than looping.
                                               click(page, If(before = 0, "btnSetting_AcsD", "btnCancel"))
                                           ElseIf Find(Of Button)(page, "btnNext_Acs").Enabled Then
                                               click(page, "btnNext_Acs")
                                           ElseIf Not searched Then
                                               searched = True
                                               directories.SelectedIndex = index
                                               click(page, "btnSearch_Acs")
                                           Else
                                               click(page, "btnCancel")
                                           End If
                                       Case "FServerList"
                                           Dim listed As Boolean = Find(Of ListView)(page, "lstDirectory").Items.Cast(Of ListViewItem).Any(Function(i) i.Text = directory)
                                           ' The server list creates a new entry only when the
                                           ' directory is not listed and the list is seen for the
                                           ' first time. Otherwise it is confirmed, which brings
                                           ' the search page back with the new directory.
                                           click(page, If(listed OrElse before > 0, "btnOK_Acs", "btnNew_AcsD"))
                                       Case "FServerSetting"
                                           If before = 0 Then
                                               Find(Of TextBox)(page, "txtDirName").Text = directory
                                               Find(Of TextBox)(page, "txtServerName").Text = ldap("host")
                                               Find(Of TextBox)(page, "txtPortNo").Text = ldap("port")
                                               ' The server name and port come from the settings
                                               ' file; the search root is fixed for this test
                                               ' directory.
                                               Find(Of TextBox)(page, "txtSearchRoot").Text = "dc=psa,dc=test"
                                               click(page, "btnOK")
                                           Else
                                               click(page, "btnCancel")
                                           End If
                                       ' The result page is filled by activation, all found
                                       ' entries are selected and moved over, and the import is
                                       ' clicked. If the page is seen again, it is cancelled.
                                       Case "FLDAPImportSelectRecord"
                                           If before = 0 Then
                                               activate(page)
                                               For Each item As ListViewItem In Find(Of ListView)(page, "lstData").Items
                                                   item.Selected = True
                                               Next
                                               Find(Of Button)(page, "btnSelect_Acs").PerformClick()
                                               click(page, "btnImport_Acs")
                                           Else
                                               click(page, "btnCancel")
                                           End If
                                       Case Else
                                           ' A message box or the template list: its default button.
                                           If page.AcceptButton IsNot Nothing Then page.BeginInvoke(New Action(AddressOf page.AcceptButton.PerformClick))
                                   End Select
                               End Sub
        timer.Start()
        Try
            ' The click runs the whole wizard while the timer answers its pages.
            ClickMenu(view, "MenuItem_0_3_2")
        Finally
            timer.Dispose()
            ' The registry entry is removed in Finally too, so a failed run does not leave the
            ' directory in the user's server list.
            RemoveLdapDirectory(directory)
        End Try

        Assert.Contains("FLDAPImportSelectRecord", seen)
        Dim users As IEnumerable(Of CUserInfo) = view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo)
        Dim found As String() = {"Albert Sato", "Alice Tanaka", "Bob Suzuki"}
        ' Only the users flagged Appended by this import are compared, sorted by name, so the
        ' order in which the directory returns them does not matter.
        Assert.Equal(found, users.Where(Function(u) u.EditFlag = CEnumDefine.EEditFlag.Appended).Select(Function(u) u.AuthUserSetting.UserName).OrderBy(Function(n) n))
        ' Each with the mail the directory gives it (the search page's mail column).
        Assert.Equal("albert@psa.test", users.Single(Function(u) u.AuthUserSetting.UserName = "Albert Sato").AuthUserSetting.Address)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After the write, a fresh plug-in must see the device's two users followed by the three
        ' imported ones in that order. Empty user slots are ignored.
        Assert.Equal({"alice", "bob"}.Concat(found), reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName).Where(Function(n) n <> ""))
        ' The public user, which the write sends with no number, is still the device's one public user (AuthNo 3).
        Dim req As New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest("127.0.0.1:" & m_Device.Port, 0, False, "", "", New DRADEVIO.OpenAPISDK.BaseLayer.DataModels.ExVersion With {.Major = 3, .Minor = 4})
        Dim authKey As String = Text.RegularExpressions.Regex.Match(req.Request("AppReqLogin", 0, 0, "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>" & Password & "</Password></OperatorInfo></AppReqLogin>"), "<AuthKey>(\w+)</AuthKey>").Groups(1).Value
        Dim publicUsers As String = req.Request("AppReqGetUserAuthSetting", 0, 0, "<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>" & authKey & "</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType></UserListCondition></AppReqGetUserAuthSetting>")
        ' "[ >]" matches an AuthUserSetting tag with or without attributes but not a longer tag
        ' name. Without single-line mode, "." stops at line ends, so each element is matched
        ' within one line. There must be exactly one such element, numbered 3.
        Assert.Equal({"3"}, Text.RegularExpressions.Regex.Matches(publicUsers, "<AuthUserSetting[ >].*?</AuthUserSetting>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) Text.RegularExpressions.Regex.Match(m.Value, "<AuthNo>(\d*)</AuthNo>").Groups(1).Value))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnThePageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first free key (the stand-in holds keys 1 and 2): its mouse-up turns
        ' the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' Sub-item 2 is the key name. The third row is empty because the device file holds only
        ' keys 1 and 2.
        Assert.Equal({"Scan to sales", "Scan to share", ""}, keys.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        keys.SelectedItems.Clear()
        keys.Items(2).Selected = True
        ' OnMouseUp is protected, so it is reached by reflection. It raises MouseUp with a left
        ' click at (4, 4), with the selection already set as a real click would leave it.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key: its send mode first (e-mail), then its editor, where the user names it and
        ' types the address.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Lab mail"
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        ' The SMB key is renamed in its editor.
        keys.SelectedItems.Clear()
        keys.Items(1).Selected = True
        Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(), Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Scan to archive")
        ' Sub-item 0 shows each row's pending change: the renamed key is marked Update and the new
        ' key Add.
        Assert.Equal({"Update", "Add"}, keys.Items.Cast(Of ListViewItem).Skip(1).Take(2).Select(Function(i) i.SubItems(0).Text))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim keysRead As CProgramKeyCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramKeyCollection
        ' A fresh plug-in must read the first key unchanged, the second renamed and the third as
        ' made in the editor.
        Assert.Equal({"Scan to sales", "Scan to archive", "Lab mail"}, keysRead.Cast(Of CProgramKey).Take(3).Select(Function(k) k.Name))
        ' The new key's send mode is e-mail, as chosen on FSelectMode, and it carries the address
        ' typed in its editor.
        Assert.Equal("Email", keysRead(2).SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", keysRead(2).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub ProgramKeyGivenASpeedDialOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        keys.SelectedItems.Clear()
        keys.Items(2).Selected = True
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(keys, {New MouseEventArgs(MouseButtons.Left, 1, 4, 4, 0)})
        ' A free key of kind speed dial: its editor shows the speed-dial page (with its send-mode
        ' icon), where the user browses the address book and picks Support.
        Dim shown As String = Nothing
        ' The nested Answering below handles the address-book list that the browse button opens as
        ' a modal dialog inside the editor. Support is picked by its name in sub-item 2.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoSpeedDial_Acs").Checked = True
                                                                  Else
                                                                      Dim page As GUI.Setting.Address.UserControl.UCtlSelectDial = Find(Of GUI.Setting.Address.UserControl.UCtlSelectDial)(dialog, "ctlAbbr")
                                                                      page.Refresh()
                                                                      Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Support dial"
                                                                      Answering(Sub() Find(Of Button)(page, "btnBrowse_AcsD").PerformClick(),
                                                                                Sub(list) Find(Of ListView)(list, "lstSelect").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(2).Text = "Support").Selected = True)
                                                                      ' The name shown on the speed-dial page is read
                                                                      ' while the editor is still open, after the pick.
                                                                      shown = Find(Of TextBox)(page, "lblAbbrName").Text
                                                                  End If
                                                              End Sub))
        Assert.Equal("Support", shown)
        ' Closing the editor puts the key's new name on the page before anything is written.
        Assert.Equal("Support dial", keys.Items(2).SubItems(2).Text)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim key As CProgramKey = Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramKeyCollection(2)
        Assert.Equal("Support dial", key.Name)
        ' Support is the second speed dial, so the key read back refers to it as display number
        ' "0002" with the speed-dial send mode.
        Assert.Equal(CEnumDefine.SendModeType.Abbr, key.WhatIsMySendMode())
        Assert.Equal("0002", key.SendConfiguration.AddressInfo.DispAbbrNo)
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnTheirPageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim prefixView As Form = ShowFunction(view, CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        Dim rows As ListView = Find(Of ListView)(prefixView, "lstData")
        rows.SelectedItems.Clear()
        rows.Items(0).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(prefixView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    ' The first row's prefix and suffix are both set in
                                                    ' the single editor.
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim scan = Open(NewPlugin()).TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
        ' Both values are read back from the first prefix and the first suffix in the scan
        ' settings of the freshly loaded device.
        Assert.Equal({"9", "*"}, {scan.PrefixSettingList(0).Prefix, scan.SuffixSettingList(0).Suffix})
    End Sub

End Class
