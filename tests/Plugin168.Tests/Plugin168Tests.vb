Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.GsLpPh30Plugin.GUI.Main

''' <summary>
''' Plug-in 168 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
''' SdkLibV2.Tests' device-v23.xml.
''' </summary>
Public Class Plugin168Tests
    Implements IDisposable

    Private Const Password As String = "12345678"
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin168Tests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Devices As New List(Of OpenApiDevice.DeviceServer)
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        For Each device As OpenApiDevice.DeviceServer In m_Devices
            device.Stop()
        Next
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>A stand-in device on a free port, from a copy of device-v23.xml.</summary>
    Private Function StartDevice() As OpenApiDevice.DeviceServer
        Dim file As String = Path.Combine(m_Folder, "device" & m_Devices.Count & ".xml")
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v23.xml"), file)
        Dim device As New OpenApiDevice.DeviceServer(file)
        device.Start(0)
        m_Devices.Add(device)
        Return device
    End Function

    ''' <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
    Private Function NewPlugin(ByVal device As OpenApiDevice.DeviceServer) As CGsLpPh30Plugin
        Dim plugin As New CGsLpPh30Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = "plugin168-tests", .MessageBoxTitle = "Plugin168Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & device.Port, .RegisterName = "stand-in"}
        dmi.AdminInfo.SavePassword = True
        ' As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
            dmi.AccessPermissionList.Add(New CAccessPermission(func, True))
        Next
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>Opens the device as the program does after the admin check and shows its window, which loads the device.</summary>
    Private Function Open(ByVal plugin As CGsLpPh30Plugin) As FDeviceView
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub)
        Assert.NotNull(view.TargetDevice)
        Return view
    End Function

    ''' <summary>
    ''' Runs the action while a timer presses the default button of each dialog that asks, answer(form)
    ''' filling it in first; returns their names.
    ''' </summary>
    Private Shared Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim asked As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If form.Modal AndAlso form.Visible AndAlso form.AcceptButton IsNot Nothing Then
                                           asked.Add(form.Name)
                                           If answer IsNot Nothing Then answer(form)
                                           form.AcceptButton.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return asked
    End Function

    Private Shared Function Names(ByVal list As ListView) As IEnumerable(Of String)
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return Assert.IsType(Of T)(Assert.Single(parent.Controls.Find(name, True)))
    End Function

    ''' <summary>Answers a file dialog (Mono's: the file name box is its editable combo box) with a path.</summary>
    Private Shared Sub TypeFileName(ByVal dialog As Form, ByVal fileName As String)
        Dim boxes As Func(Of Control, IEnumerable(Of Control)) = Nothing
        boxes = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(boxes(x)))
        For Each box As ComboBox In boxes(dialog).OfType(Of ComboBox).Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
            box.Text = fileName
        Next
    End Sub

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        Dim view As FDeviceView = Open(NewPlugin(StartDevice()))

        Assert.Equal({"Sales", "Support", "Accounts"}, Names(Find(Of ListView)(view, "lstAbbr")))
        Assert.Equal({"alice", "Public", "bob"}, Names(Find(Of ListView)(view, "lstUser")))
        Assert.NotEmpty(Names(Find(Of ListView)(view, "lstTrack")))
    End Sub

    <Fact>
    Public Sub AnEntryRenamedAndWrittenIsOnTheDeviceWhenOpenedAgain()
        Dim device As OpenApiDevice.DeviceServer = StartDevice()
        Dim plugin As CGsLpPh30Plugin = NewPlugin(device)
        Dim view As FDeviceView = Open(plugin)
        Dim list As ListView = Find(Of ListView)(view, "lstAbbr")
        ' The user renames the second entry in the list, then writes.
        list.Items(1).Selected = True
        Find(Of TextBox)(view, "txtAbbrName").Text = "Service desk"
        Assert.Equal("Service desk", CType(list.Items(1).Tag, CAbbr).Name)
        Answering(Sub() Find(Of Button)(view, "btnWrite_AcsD").PerformClick())

        Assert.Equal({"Sales", "Service desk", "Accounts"}, Names(Find(Of ListView)(Open(NewPlugin(device)), "lstAbbr")))
    End Sub

    <Fact>
    Public Sub ExportedFileOpensAgainAsTheDevicesLocalFile()
        Dim device As OpenApiDevice.DeviceServer = StartDevice()
        Dim plugin As CGsLpPh30Plugin = NewPlugin(device)
        Dim view As FDeviceView = Open(plugin)
        Dim exported As String = Path.Combine(m_Folder, "exported.bin")
        ' File > Export, the file dialog answered with the file's name.
        Dim export As ToolStripMenuItem = view.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).SelectMany(Function(i) i.DropDownItems.OfType(Of ToolStripMenuItem)).Single(Function(i) i.Name = "MenuItem_0_4")
        Answering(Sub() export.PerformClick(), Sub(dialog) TypeFileName(dialog, exported))
        Assert.True(File.Exists(exported))

        ' Kept as the device's local file (the program's Device > Save as local file), it opens from the file alone.
        Assert.True(plugin.SaveLocalFile(exported, plugin.CryptoKey, Path.Combine(m_Folder, "saved.dat"), plugin.CryptoKey))
        device.Stop()
        Dim local As CGsLpPh30Plugin = NewPlugin(device)
        local.TargetDeviceManagementInfo.IsLocalFileManagement = True
        local.TargetDeviceManagementInfo.LocalFileName = "saved.dat"
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(Find(Of ListView)(Open(local), "lstAbbr")))
    End Sub

    <Fact>
    Public Sub SuperRestoreWritesTheSavedFileBackAndIsNoLongerAskedFor()
        ' A device with user authentication alone (no account tracks), as 169's super restore test has one.
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v23.xml"))
        data.SelectSingleNode("//Authentication/TrackMode/TrackType").InnerText = "None"
        data.Save(Path.Combine(m_Folder, "device-users.xml"))
        Dim device As New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device-users.xml"))
        device.Start(0)
        m_Devices.Add(device)
        Dim plugin As CGsLpPh30Plugin = NewPlugin(device)
        ' The file saved before the device was changed, here with a user renamed.
        Dim saved As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = Open(plugin).TargetDevice
        saved.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo).Single(Function(u) u.AuthUserSetting.UserName = "bob").AuthUserSetting.UserName = "bob saved"
        Assert.True(MainControl.CLocalFileConctol.ExportToFile(saved, plugin.TargetDeviceManagementInfo, Path.Combine(m_Folder, "superrestore.bin"), plugin.CryptoKey))

        Dim restoring As CGsLpPh30Plugin = NewPlugin(device)
        restoring.TargetDeviceManagementInfo.SuperRestoreInfo.Enable = True
        restoring.TargetDeviceManagementInfo.SuperRestoreInfo.FileName = "superrestore.bin"
        restoring.TargetDeviceManagementInfo.AdminInfo.Password = Password
        Dim view As Form = Nothing
        Answering(Sub() view = restoring.GetDeviceInfoForm())
        m_Views.Add(Assert.IsType(Of FDeviceView)(view))
        ' The management info the program keeps for the device asks for no other restore.
        Assert.False(restoring.TargetDeviceManagementInfo.SuperRestoreInfo.Enable)
        Assert.Contains("bob saved", Names(Find(Of ListView)(Open(NewPlugin(device)), "lstUser")))
    End Sub

    <Fact>
    Public Sub AWrongAdminPasswordIsRefused()
        Dim plugin As CGsLpPh30Plugin = NewPlugin(StartDevice())
        Dim result As Boolean = True
        Answering(Sub() result = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(result)
        Answering(Sub() result = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(result)

        ' A wrong password, then the right one typed twice in the dialog that asks again: accepted.
        Dim asked As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible AndAlso f.AcceptButton IsNot Nothing).ToList()
                                       asked.Add(form.Name)
                                       For Each box As Control In form.Controls.Find("txtPassword", True).Concat(form.Controls.Find("txtPasswordConfirm", True))
                                           box.Text = Password
                                       Next
                                       form.AcceptButton.PerformClick()
                                   Next
                               End Sub
        timer.Start()
        result = plugin.ConfirmAdmin("wrong", Nothing)
        timer.Stop()
        Assert.Equal({"AdminPasswordInputView"}, asked)
        Assert.True(result)
    End Sub

    <Fact>
    Public Sub TheClockSetIsTheDevicesClock()
        Dim device As OpenApiDevice.DeviceServer = StartDevice()
        Dim plugin As CGsLpPh30Plugin = NewPlugin(device)
        Dim result As Boolean
        ' As a caller of the plug-in's clock sets it (the program itself has none); the façade sends
        ' the date and time, not the time zone.
        Answering(Sub() result = plugin.ChangeDeviceDateTime(Password, Nothing, False, New Date(2026, 3, 4, 5, 6, 7), "E9_00"))
        Assert.True(result)

        ' The device's clock as it answers another client.
        Dim req As New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest("127.0.0.1:" & device.Port, 0, False, "", "", New DRADEVIO.OpenAPISDK.BaseLayer.DataModels.ExVersion With {.Major = 2, .Minor = 3})
        Dim login As String = req.Request("AppReqLogin", 0, 0, "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>" & Password & "</Password></OperatorInfo></AppReqLogin>")
        Dim authKey As String = Text.RegularExpressions.Regex.Match(login, "<AuthKey>(\w+)</AuthKey>").Groups(1).Value
        Dim reply As String = req.Request("AppReqGetDevicePermanentSetting", 0, 0, "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>" & authKey & "</AuthKey></OperatorInfo><RequestItem>DateTime</RequestItem></AppReqGetDevicePermanentSetting>")
        Assert.Matches("<Time><Year>2026</Year><Month>3</Month><Day>4</Day><Hour>5</Hour><Minute>6</Minute>", reply)
    End Sub

End Class
