' Drives the plug-in's CMitaLio and its device window against an OpenApiDevice.DeviceServer run in
' process on a private copy of device-v401.xml. Each test builds a plug-in with NewPlugin, loads
' the device through Open, edits a page or runs a menu command, and presses Write. It then opens a
' fresh plug-in and checks what the server sends back, so only data that really reached the device
' passes. The constructor, Dispose and the helpers share m_Folder, m_Device and m_Views. The
' server must be running before NewPlugin reads its port, and every window Open creates is kept so
' that Dispose can close it before the folder is removed.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Main

''' <summary>
''' Plug-in 037 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV401.Tests' device-v401.xml.
''' </summary>
Public Class Plugin037Tests
    Implements IDisposable

    ''' <summary>
    ''' Open writes this into the management info and types it into any password prompt, and
    ''' WrongAdminPasswordIsRefused expects ConfirmAdmin to accept it, so the device file's admin
    ''' password has to match it.
    ''' </summary>
    Private Const Password As String = "12345678"
    ''' <summary>
    ''' Serves both as the plug-in's own key and as the key for the exports the tests make, so
    ''' SaveLocalFile can reopen those files with it. In the address-book test it is the
    ''' deliberately wrong key.
    ''' </summary>
    Private Const CryptoKey As String = "plugin037-tests"
    ''' <summary>
    ''' The GUID in "N" format (32 hex digits, no hyphens) gives each test instance its own folder.
    ''' The device file, the plug-in's data, log and help folders and every exported file live
    ''' there, and Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin037Tests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Not ReadOnly because AuthRestoreWritesTheAuthSettingsBackToTheDevice stops this server and
    ''' replaces it with one that reads an edited device file.
    ''' </summary>
    Private m_Device As OpenApiDevice.DeviceServer
    ''' <summary>
    ''' Every window Open returns, including the reopened ones, so that Dispose can release them.
    ''' </summary>
    Private ReadOnly m_Views As New List(Of Form)

    ''' <summary>
    ''' The device file is copied under a fixed name so that the server's writes change only this
    ''' instance's copy. Start(0) is passed no fixed port, and NewPlugin reads the port back from
    ''' m_Device.Port.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v401.xml"), Path.Combine(m_Folder, "device.xml"))
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)
    End Sub

    ''' <summary>
    ''' Windows are disposed first, then the server is stopped, then the folder is deleted
    ''' recursively; the folder goes last because the server and the windows use its files.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(Optional ByVal localFileName As String = Nothing) As CMitaLio
        ' Only DataFolderPath gets a trailing separator; the log and help paths are passed bare,
        ' as here.
        Dim plugin As New CMitaLio With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin037Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            ' CanOperate is True when either the extended or the plain check allows the function
            ' for this SysObjectId. The plug-in must already exist because it is the one that
            ' answers these checks.
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        ' Nothing means the live device is opened. A file name switches the management info to
        ' local file management, as LocalFileSavedAndOpenedAgainGivesTheSameData does with
        ' "saved.dat".
        If localFileName IsNot Nothing Then
            dmi.IsLocalFileManagement = True
            dmi.LocalFileName = localFileName
        End If
        ' Assigned only once the lists are complete, so the plug-in receives the finished
        ' management info.
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Opens the device as the program does after the admin check and shows its window, which
    ''' loads the device; any dialog on the way is answered with its default button.
    ''' </summary>
    Private Function Open(ByVal plugin As CMitaLio) As FDeviceView
        ' Setting the admin password here stands in for a successful ConfirmAdmin, which Open
        ' never calls.
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        ' Assert.IsType fails the test if the plug-in hands back another kind of form, and
        ' otherwise returns it already cast.
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        ' Added before Show so the window is disposed even if loading times out and the assertion
        ' below fails.
        m_Views.Add(view)
        ' Show starts the load, and the loop pumps messages with DoEvents so the window's handlers
        ' run on this thread. Any password prompt that appears meanwhile gets Password through
        ' TypePassword.
        Answering(Sub()
                      view.Show()
                      ' After 30 seconds without a loaded device the loop gives up, and the
                      ' NotNull below fails the test instead of letting it hang.
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, Sub(dialog) TypePassword(dialog, Password))
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>
    ''' Keeps only entries whose EditFlag is Registered, in collection order. A book of Sales,
    ''' Support and Accounts followed by one free slot therefore gives three names. ToList evaluates
    ''' the query once, at call time.
    ''' </summary>
    Private Shared Function Registered(ByVal abbrs As CAbbrCollection) As IEnumerable(Of String)
        Return abbrs.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin())

        ' The device file holds exactly these three registered speed dials. The user check counts
        ' only entries whose UserType is "User", so other kinds of user entry are not compared.
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(view.TargetDevice.DeviceData.Address.AbbrCollection))
        Assert.Equal({"alice", "bob"}, view.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))

        Dim abbrView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The page lists the three registered entries and then a free one whose name column
        ' (SubItems(2)) is empty, so Take(4) ends on "".
        Assert.Equal({"Sales", "Support", "Accounts", ""}, Find(Of ListView)(abbrView, "lstAbbr").Items.Cast(Of ListViewItem).Take(4).Select(Function(i) i.SubItems(2).Text))
        ' The users', tracks' and device's pages open on the loaded data.
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.DeviceSystemType, "MfpDeviceInfo")
    End Sub

    <Fact>
    Public Sub ImportAndExportOfAllSettingsCanBeReachedFromTheAddressBookPage()
        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressRootType, "MfpAddressInfo")

        ' Import (MenuItem_0_3) holds only "all settings" (MenuItem_0_3_1) enabled here; Export (MenuItem_0_4) only "All" (MenuItem_0_4_3).
        Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
        items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
        ' ToDictionary throws on duplicate keys, so this also relies on every menu item name being
        ' unique.
        Dim menu As Dictionary(Of String, ToolStripMenuItem) = items(view.MainMenuStrip.Items).ToDictionary(Function(i) i.Name)
        ' Both the leaf commands and, below, their parent menus must be enabled, because a
        ' disabled parent would make an enabled leaf unreachable.
        Assert.True(menu("MenuItem_0_3_1").Enabled AndAlso menu("MenuItem_0_4_3").Enabled)
        Assert.True(menu("MenuItem_0_3").Enabled, "Import")
        Assert.True(menu("MenuItem_0_4").Enabled, "Export")
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CMitaLio = NewPlugin()
        ' Starts as True so that a False can only have come from ConfirmAdmin.
        Dim confirmed As Boolean = True
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        ' The same plug-in accepts the right password after refusing the wrong one, so a refusal
        ' does not lock it.
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub EntryEditedInTheWindowAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        Dim list As ListView = Find(Of ListView)(abbrView, "lstAbbr")
        ' Row 1 is "Support", the second registered speed dial.
        list.Items(1).Selected = True
        ' The list holds the names of the dialogs answered during the click; exactly one editor
        ' opens, and its name field is changed.
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog) Find(Of TextBox)(dialog, "txtName").Text = "Service desk"))
        ' Any confirmation Write raises is answered with its default button.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' A new plug-in and window read the device afresh, so the rename is checked on the server
        ' and not in the first window's memory.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Service desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub FreeSpeedDialGivenAnEmailAddressOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim abbrView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The first free number (the stand-in holds 1 to 3) asks its send mode, then the editor shows
        ' the e-mail page, where the user names the entry and types its address.
        Find(Of ListView)(abbrView, "lstAbbr").Items(3).Selected = True
        ' The order matters: the send-mode dialog comes first and picks e-mail, and only then does
        ' the editor open with the e-mail page.
        Assert.Equal({"FSelectMode", "FSingleEdit"}, Answering(Sub() Find(Of Button)(abbrView, "btnEdit_AcsD").PerformClick(),
                                                              Sub(dialog)
                                                                  If dialog.Name = "FSelectMode" Then
                                                                      Find(Of RadioButton)(dialog, "rdoEmail_Acs").Checked = True
                                                                  Else
                                                                      Find(Of TextBox)(dialog, "txtName").Text = "Lab mail"
                                                                      Find(Of GUI.UserComponent.PsaInputText)(Find(Of GUI.Setting.Address.UserControl.UCtlEmail)(dialog, "ctlEmail"), "txtAddress").Text = "lab@example.com"
                                                                  End If
                                                              End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        ' Index 3 is the fourth entry, the one created on the free row.
        Dim abbrs As CAbbrCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.AbbrCollection
        Assert.Equal({"Sales", "Support", "Accounts", "Lab mail"}, Registered(abbrs))
        Assert.Equal("lab@example.com", abbrs(3).SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub LocalFileSavedAndOpenedAgainGivesTheSameData()
        Dim plugin As CMitaLio = NewPlugin()
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.dat")
        ' On the users page, File > Export > Users, the file dialog answered with the file's name, the key with the plug-in's.
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' The export's file dialog gets the path, and its key prompt gets the plug-in's key in
        ' both fields.
        Answering(Sub() ClickMenu(view, "MenuItem_0_4_1"), Sub(dialog) ChooseBackup(dialog, exported, CryptoKey))
        Assert.True(File.Exists(exported))

        ' The exported file, read with CryptoKey, is saved again as saved.dat under the same key;
        ' True means the device model matched.
        Assert.True(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "saved.dat"), CryptoKey))
        ' A device of another model (another plug-in's file) refuses it.
        plugin.TargetDeviceManagementInfo.SysObjectId &= ".9"
        Assert.False(plugin.SaveLocalFile(exported, CryptoKey, Path.Combine(m_Folder, "other.dat"), CryptoKey))
        ' Opening saved.dat as a local file gives the device's address book, so the file exported
        ' from the users page carries the address data too.
        Dim opened As FDeviceView = Open(NewPlugin("saved.dat"))
        Assert.Equal({"Sales", "Support", "Accounts"}, Registered(opened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub AuthRestoreWritesTheAuthSettingsBackToTheDevice()
        ' The device's users with account tracks, on a device with a hard disk, which the menu item
        ' needs; the user boxes and track counters a restore writes back are kept apart.
        m_Device.Stop()
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(m_Folder, "device.xml"))
        ' SelectSingleNode returns Nothing when a path is absent, so these lines rely on the
        ' device file having these nodes.
        data.SelectSingleNode("//Option/Hdd/Installed").InnerText = "true"
        Dim boxes As Xml.XmlElement = data.CreateElement("UserBoxList")
        boxes.SetAttribute("List", "BoxInfo")
        boxes.SetAttribute("Key", "BoxID")
        data.SelectSingleNode("/Device/Items").AppendChild(boxes)
        data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
        data.Save(Path.Combine(m_Folder, "device.xml"))
        ' A new server replaces the old one. Because NewPlugin reads m_Device.Port, the following
        ' Open connects to it, and Dispose stops it.
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device.xml"))
        m_Device.Start(0)

        Dim view As FDeviceView = Open(NewPlugin())
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        ' The confirm page names the device's mode, the last page tells how the write ended.
        Dim texts As New List(Of String)
        Dim asked As List(Of String) = Answering(Sub() ClickMenu(view, "MenuItem_0_6"),
                                                 Sub(dialog)
                                                     ' Only the first row of lstRestoreData is taken, and
                                                     ' its second column is the mode name. Controls.Find
                                                     ' with True also searches nested controls.
                                                     texts.AddRange(dialog.Controls.Find("lstRestoreData", True).Cast(Of ListView).SelectMany(Function(l) l.Items.Cast(Of ListViewItem)).Take(1).Select(Function(i) i.SubItems(1).Text))
                                                     ' Every dialog that has a result label adds its
                                                     ' text, so the last entry in texts is the text of
                                                     ' the final result label found.
                                                     texts.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text))
                                                 End Sub)
        Assert.Contains("AuthRestoreWizard", asked)
        ' The first collected text is the mode on the confirm page, compared with the plug-in's
        ' resource for simple user auth with tracks.
        Assert.Equal(Library.CResource.GetResource("AuthModeSimple_UserAuthAndTrack", "", ""), texts.First())
        Assert.NotEqual(Library.CResource.GetResource("Message_WriteError", "", ""), texts.Last())

        ' The restore deleted the device's users and tracks and registered the window's again.
        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"alice", "bob"}, reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Equal({"Office", "Lab"}, reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Where(Function(t) t.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub UserGivenAnAddressKeepsItsTrackGivenNewInformationInTheSameWrite()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim trackView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthAccountType, "MfpTrackSetting")
        Dim tracks As ListView = Find(Of ListView)(trackView, "lstTrack")
        ' Cleared first because the page may already have a row selected, and a second selection
        ' would change which item is edited.
        tracks.SelectedItems.Clear()
        ' Single fails the test unless exactly one row names the track "Office".
        tracks.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Office").Selected = True
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(trackView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog) Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlTrackInfo").Controls("txtData").Text = "Second floor"))
        Dim userView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim users As ListView = Find(Of ListView)(userView, "lstUser")
        users.SelectedItems.Clear()
        users.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "alice").Selected = True
        Assert.Equal({"FEdit"}, Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(),
                                          Sub(dialog) TypeText(Find(Of GUI.Setting.Authentication.UserControl.UCtlInputText)(dialog, "uctlMailAddress").Controls("txtData"), "alice@example.com")))
        ' One Write sends both the track change and the user change together.
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal("Second floor", reopened.TargetDevice.DeviceData.Authentication.TrackCollection.Cast(Of CTrackInfo).Single(Function(t) t.TrackSetting.TrackName = "Office").TrackSetting.TrackInfo)
        ' alice's new address must arrive without her link to the "Office" track being lost in the
        ' same write.
        With reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "alice").AuthUserSetting
            Assert.Equal("alice@example.com", .Address)
            Assert.Equal("Office", .TrackName)
        End With
    End Sub

    ''' <summary>Answers the backup's file dialog with the file and its key prompt with the key (twice where the export asks it).</summary>
    Private Shared Sub ChooseBackup(ByVal dialog As Form, ByVal fileName As String, ByVal key As String)
        ' GetField returns Nothing when the form type has no private "owner" field, so only a form
        ' whose owner field holds a FileDialog is treated as the file dialog.
        Dim owner As Reflection.FieldInfo = dialog.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If owner IsNot Nothing AndAlso TypeOf owner.GetValue(dialog) Is FileDialog Then
            For Each box As Control In dialog.Controls
                ' In that window, only an exact ComboBox whose style is DropDown receives the file
                ' name. Any form matching neither branch is left to the default answer.
                If box.GetType() Is GetType(ComboBox) AndAlso CType(box, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then box.Text = fileName
            Next
        ElseIf dialog.Name = "FInputCryptoKey" Then
            ' The key prompt asks for the key and its confirmation, and both get the same text so
            ' they match.
            Find(Of TextBox)(dialog, "txtKey").Text = key
            Find(Of TextBox)(dialog, "txtConfirm").Text = key
        End If
    End Sub

    <Fact>
    Public Sub AddressBookExportedWithAKeyIsImportedWithThatKeyOnly()
        ' The backup: the device's data as loaded (which the import reads) with one speed dial renamed,
        ' saved by File > Export > Address book under the key the user types twice.
        Dim view As FDeviceView = Open(NewPlugin())
        Dim backup As String = Path.Combine(m_Folder, "backup.bin")
        Const BackupKey As String = "backup key"
        ' The rename goes into DeviceDataB02, which the export reads, so DeviceData still shows
        ' the name the device holds.
        view.TargetDevice.DeviceDataB02.Address.AbbrCollection(1).Name = "Imported desk"
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The export must have asked for a key, otherwise the file would not be protected by
        ' BackupKey.
        Assert.Contains("FInputCryptoKey", Answering(Sub() ClickMenu(view, "MenuItem_0_4_0"), Sub(dialog) ChooseBackup(dialog, backup, BackupKey)))

        ' A wrong key (the plug-in's): the file is not read, and the message says so (Mono's message box keeps its text in msgbox_text).
        Dim wrongKey As FDeviceView = Open(NewPlugin())
        ShowFunction(wrongKey, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' Collects the message text from every answered dialog that has a private msgbox_text
        ' field.
        Dim said As New List(Of Object)
        Answering(Sub() ClickMenu(wrongKey, "MenuItem_0_3_0"),
                  Sub(dialog)
                      ' The plug-in's key is offered instead of BackupKey, so the import must
                      ' refuse the file.
                      ChooseBackup(dialog, backup, CryptoKey)
                      Dim text As Reflection.FieldInfo = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                      If text IsNot Nothing Then said.Add(text.GetValue(dialog))
                  End Sub)
        Assert.DoesNotContain("Imported desk", wrongKey.TargetDevice.DeviceData.Address.AbbrCollection.Cast(Of CAbbr).Select(Function(a) a.Name))
        ' Assert.Single requires exactly one message box, and its text must be the resource for a
        ' file whose password does not match.
        Assert.Equal(Library.CResource.GetResource("Message_FailedFileUnmatchPassword", "", ""), Assert.Single(said))

        Dim rightKey As FDeviceView = Open(NewPlugin())
        ' An auth restore first leaves the device's auth settings otherwise than the backup holds them.
        ShowFunction(rightKey, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' Every dialog of the restore is answered with its default button.
        Answering(Sub() ClickMenu(rightKey, "MenuItem_0_6"))
        ShowFunction(rightKey, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The same backup imported with BackupKey succeeds.
        Answering(Sub() ClickMenu(rightKey, "MenuItem_0_3_0"), Sub(dialog) ChooseBackup(dialog, backup, BackupKey))
        ' The backup's entries are marked to write, and Write sends them.
        Answering(Sub() Find(Of Button)(rightKey, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal({"Sales", "Imported desk", "Accounts"}, Registered(reopened.TargetDevice.DeviceData.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub AuthSettingsOfABackupFileAreRestoredAfterARestoreAndAWriteInTheSameWindow()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim backup As String = Path.Combine(m_Folder, "users.bin")
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        ' The backup holds the users as loaded, alice and bob, under the plug-in's key.
        Answering(Sub() ClickMenu(view, "MenuItem_0_4_1"), Sub(dialog) ChooseBackup(dialog, backup, CryptoKey))
        Dim results As New List(Of String)
        ' Each run reopens the users page and starts the restore, adding every result label's text
        ' to results.
        Dim restore As Action = Sub()
                                    ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
                                    Answering(Sub() ClickMenu(view, "MenuItem_0_6"), Sub(dialog) results.AddRange(dialog.Controls.Find("lblResult_No", True).Select(Function(c) c.Text)))
                                End Sub
        ' First restore, run before any edit.
        restore()

        ' After the restore, bob renamed and written in the same window.
        Dim userView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AuthUserType, "MfpUserSetting")
        Dim list As ListView = Find(Of ListView)(userView, "lstUser")
        list.SelectedItems.Clear()
        ' The row is found by any column that reads "bob", so the test does not depend on which
        ' column holds the name.
        list.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = "bob")).Selected = True
        ' Only the FEdit dialog gets the new name; any other dialog is answered by default.
        Answering(Sub() Find(Of Button)(userView, "btnEdit_AcsD").PerformClick(), Sub(dialog) If dialog.Name = "FEdit" Then Find(Of TextBox)(dialog, "txtUserName").Text = "robert")
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())
        ' A separate plug-in confirms that "robert" reached the device before the backup is
        ' brought back.
        Assert.Contains("robert", Open(NewPlugin()).TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))

        ' File > Import > Auth settings from a backup file (on the address nodes), then the restore writes it.
        ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, "MfpAbbrSetting")
        ' The import is run from the address nodes; MenuItem_0_3_1 is the import item the menu
        ' test finds enabled there.
        Answering(Sub() ClickMenu(view, "MenuItem_0_3_1"), Sub(dialog) ChooseBackup(dialog, backup, CryptoKey))
        restore()
        ' Two result texts, one from each restore run.
        Assert.Equal(2, results.Count)
        Assert.DoesNotContain(Library.CResource.GetResource("Message_WriteError", "", ""), results)
        Dim reopened As FDeviceView = Open(NewPlugin())
        ' After the import and the second restore, bob is back and robert is gone from the
        ' registered users.
        Assert.Equal({"alice", "bob"}, reopened.TargetDevice.DeviceData.Authentication.UserCollection.Cast(Of CUserInfo).Where(Function(u) u.AuthUserSetting.UserType = "User").Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub ProgramKeyMadeOnThePageThroughItsEditorIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim keyView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressProgramType, "MfpProgramKeySetting")
        ' The user clicks the first free key (the stand-in holds keys 1 and 2): its mouse-up turns
        ' the page's buttons on.
        Dim keys As ListView = Find(Of ListView)(keyView, "lstProgramKey")
        ' Keys 1 and 2 are filled and the third row is empty, matching the device file.
        Assert.Equal({"Scan to sales", "Scan to share", ""}, keys.Items.Cast(Of ListViewItem).Take(3).Select(Function(i) i.SubItems(2).Text))
        keys.Items(2).Selected = True
        ' OnMouseUp is protected, so it is invoked through reflection. The arguments are a single
        ' left click at (4, 4) with no wheel delta, which is what turns on the page's buttons.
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
        ' The first column marks the new key as pending with "Add" until Write sends it.
        Assert.Equal("Add", keys.Items(2).SubItems(0).Text)
        ' The SMB key is renamed in its editor, and the e-mail key deleted.
        keys.SelectedItems.Clear()
        keys.Items(1).Selected = True
        Answering(Sub() Find(Of Button)(keyView, "btnEdit_AcsD").PerformClick(), Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtName").Text = "Scan to archive")
        ' The existing key edited in place is marked "Update".
        Assert.Equal("Update", keys.Items(1).SubItems(0).Text)
        keys.SelectedItems.Clear()
        keys.Items(0).Selected = True
        ' The delete's confirmation, if any, is answered with its default button.
        Answering(Sub() Find(Of Button)(keyView, "btnDelete_Acs").PerformClick())
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim keysRead As CProgramKeyCollection = Open(NewPlugin()).TargetDevice.DeviceData.Address.ProgramKeyCollection
        ' Deleting key 0 leaves an empty slot at that index rather than shifting the other keys
        ' down.
        Assert.False(keysRead(0).IsEntry)
        Assert.Equal("Scan to archive", keysRead(1).Name)
        Dim key As CProgramKey = keysRead(2)
        Assert.Equal("Lab mail", key.Name)
        Assert.Equal("Email", key.SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("lab@example.com", key.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Sub

    <Fact>
    Public Sub PastingACardUserOntoADeviceOfAnotherCardTypeLeavesTheCopiedUsersCardAlone()
        ' No device server is involved here: the method is called directly on a copied card user
        ' and a device object built in memory.
        Dim copied As New CUserInfo
        copied.AuthUserSetting.UserName = "carol"
        copied.UserAuthData.DeviceAuthMethod = "CardAuth"
        copied.UserAuthData.CardType = "Felica"
        copied.UserAuthData.AuthData = "0123456789ABCDEF"
        Dim clipboard As New CUserInfoCollection
        clipboard.Add(copied)
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
        ' The device authenticates by card, but with a card type different from the copied user's.
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth"
        device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"

        ' The first and last arguments are passed as Nothing; exactly one user must come back as
        ' pasteable.
        Dim pasted As CUserInfo = Assert.Single(Utility.CUser.GetPasteEnableData(Nothing, clipboard, device, Nothing).Cast(Of CUserInfo))
        ' The card data is cleared because the card types differ.
        Assert.Equal("", pasted.UserAuthData.AuthData)
        ' The copied user still has its method, type and data, so the clearing was done on a
        ' different object from the one on the clipboard.
        Assert.Equal({"CardAuth", "Felica", "0123456789ABCDEF"}, {copied.UserAuthData.DeviceAuthMethod, copied.UserAuthData.CardType, copied.UserAuthData.AuthData})
    End Sub

    <Fact>
    Public Sub TitleEditedOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim titleView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressTitleType, "MfpTitleSetting")
        Dim titles As ListView = Find(Of ListView)(titleView, "lstTitle")
        ' The first subject comes from the device file.
        Assert.Equal("Scan from the office", titles.Items(0).SubItems(2).Text)
        titles.Items(0).Selected = True
        ' Exactly one editor opens, FSubjectEdit, and its mail-info field takes the new subject.
        Assert.Equal({"FSubjectEdit"}, Answering(Sub() Find(Of Button)(titleView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Scan from the lab"))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        Assert.Equal("Scan from the lab", reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(0).SubjectTitle)
    End Sub

    <Fact>
    Public Sub TextEditedOnThePageIsWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim textView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressTextType, "MfpTextSetting")
        Dim texts As ListView = Find(Of ListView)(textView, "lstTitle")
        ' The first text comes from the device file.
        Assert.Equal("Please find the scan attached.", texts.Items(0).SubItems(2).Text)
        ' The user picks the free second text (the page selects the first when it opens).
        texts.SelectedItems.Clear()
        texts.Items(1).Selected = True
        ' The same list name, lstTitle, is used on the text page too.
        Assert.Equal({"FContentEdit"}, Answering(Sub() Find(Of Button)(textView, "btnEdit_AcsD").PerformClick(),
                                                 Sub(dialog) Find(Of GUI.UserComponent.PsaInputText)(dialog, "txtMailInfo").Text = "Sent from the lab."))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        ' Both texts come back in slot order: the original first, then the new one.
        Assert.Equal({"Please find the scan attached.", "Sent from the lab."}, reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CContentSetting).Select(Function(c) c.Content))
    End Sub

    <Fact>
    Public Sub PrefixAndSuffixEditedOnThePageAreWrittenAndReadBack()
        Dim view As FDeviceView = Open(NewPlugin())
        Dim pairView As Form = ShowFunction(view, CMitaLioTypes.FunctionTreeNodeType.AddressPrefixSuffixType, "MfpPrefixSuffixSetting")
        ' The first pair is the one in the device file, and the second is free.
        Dim pairs As ListView = Find(Of ListView)(pairView, "lstData")
        ' The user picks the free second pair and gives it a prefix and a suffix.
        pairs.SelectedItems.Clear()
        pairs.Items(1).Selected = True
        Assert.Equal({"FSingleEdit"}, Answering(Sub() Find(Of Button)(pairView, "btnEdit_AcsD").PerformClick(),
                                                Sub(dialog)
                                                    Find(Of TextBox)(dialog, "txtPrefix").Text = "9"
                                                    Find(Of TextBox)(dialog, "txtSuffix").Text = "*"
                                                End Sub))
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Dim reopened As FDeviceView = Open(NewPlugin())
        With reopened.TargetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' Prefixes and suffixes are stored in separate lists, and each keeps its slot order:
            ' "0" and "#" from the device file, then the new "9" and "*".
            Assert.Equal({"0", "9"}, .PrefixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSetting).Select(Function(p) p.Prefix))
            Assert.Equal({"#", "*"}, .SuffixSettingList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSuffixSetting).Select(Function(p) p.Suffix))
        End With
    End Sub

    <Fact>
    Public Sub GroupAddedHereThatLosesADeletedSpeedDialStaysAdded()
        ' A group added in this session holds speed dials 1 and 2; speed dial 1 is deleted.
        Dim group As New CGroupAbbr With {.GroupAbbrNo = "1", .EditFlag = CEnumDefine.EEditFlag.Appended}
        group.AbbrNoList.Add("1")
        group.AbbrNoList.Add("2")
        Dim groups As New CGroupAbbrCollection
        groups.Add(group)
        Dim keys As New CProgramKeyCollection
        Dim tsi As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CTsi
        ' The deleted numbers go in as an ArrayList, with an empty program-key collection and a
        ' new CTsi.
        Utility.CGroupAbbr.RemoveAbbrData(groups, New ArrayList From {"1"}, keys, tsi)
        ' Only speed dial 1 is removed from the group, and the group keeps its Appended flag.
        Assert.Equal({"2"}, group.AbbrNoList.Cast(Of String))
        Assert.Equal(CEnumDefine.EEditFlag.Appended, group.EditFlag)
        ' Its last member deleted too, it goes as a group never written, not as one to delete on the device.
        Utility.CGroupAbbr.RemoveAbbrData(groups, New ArrayList From {"2"}, keys, tsi)
        ' Once its last member is gone, the group is marked NotRegistered, so a write skips it
        ' instead of deleting it on the device.
        Assert.Equal(CEnumDefine.EEditFlag.NotRegistered, group.EditFlag)
    End Sub

End Class
