Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.Main

''' <summary>
''' Plug-in 167 as the program drives it (042's OpenDevice: the folders and the device's
''' management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
''' when it is shown) and as function plug-in 119 reads a bulk copy's source, against the stand-in
''' device (stubs/OpenApiDevice) started in process with the data SdkLibV322.Tests reads.
''' </summary>
Public Class Plugin167Tests
    Implements IDisposable

    Private Const Password As String = "12345678"
    Private Const CryptoKey As String = "plugin167-tests"
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin167Tests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"))
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>
    ''' The plug-in set up as the program sets it up for a device it opens: the address book and the
    ''' users and tracks are read (as a bulk copy's source: the address book only).
    ''' </summary>
    Private Function NewPlugin(Optional ByVal withAuth As Boolean = True) As CGsLpMPh10Plugin
        Dim plugin As New CGsLpMPh10Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .HelpFolderPath = m_Folder, .CryptoKey = CryptoKey, .MessageBoxTitle = "Plugin167Tests"}
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in", .LocalFileName = "stand-in.dat"}
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.AddressBook OrElse (withAuth AndAlso func = PluginDefine.CEnumDefine.EFunction.Authority)), .LoadOption = PluginDefine.CEnumDefine.ELoadOption.LoadFromDevice})
        Next
        dmi.AdminInfo.Password = Password
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>
    ''' Runs the action while a timer answers the modal dialog on top: the password boxes get the
    ''' password, then its default button is pressed (from the message loop, so that a dialog it
    ''' opens is answered too).
    ''' </summary>
    Private Shared Sub Answering(ByVal action As Action, Optional ByVal typed As String = Password)
        Dim pressing As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not pressing.Contains(f))
                                   If form Is Nothing OrElse form.AcceptButton Is Nothing OrElse Not form.Enabled Then Return
                                   For Each box As Control In form.Controls.Find("txtPassword", True).Concat(form.Controls.Find("txtPasswordConfirm", True))
                                       box.Text = typed
                                   Next
                                   form.BeginInvoke(New Action(Sub()
                                                                   pressing.Add(form)
                                                                   form.AcceptButton.PerformClick()
                                                                   pressing.Remove(form)
                                                               End Sub))
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    Private Shared Function Column(ByVal view As Form, ByVal listName As String, ByVal index As Integer) As IEnumerable(Of String)
        Dim list As ListView = Assert.IsType(Of ListView)(Assert.Single(view.Controls.Find(listName, True)))
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(index).Text).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracks()
        Dim view As FDeviceView = Assert.IsType(Of FDeviceView)(NewPlugin().GetDeviceInfoForm())
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While view.TargetDevice Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub)
        Assert.NotNull(view.TargetDevice)

        Dim tree As TreeView = Assert.IsType(Of TreeView)(Assert.Single(view.Controls.Find("tvwFunction", True)))
        Dim shown As New Dictionary(Of String, Form)
        For Each node As TreeNode In tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode))
            tree.SelectedNode = node
            Application.DoEvents()
        Next
        For Each child As Form In view.MdiChildren
            shown(child.GetType().Name) = child
        Next
        Assert.Equal({"Sales", "Support", "Accounts"}, Column(shown("MfpAbbrSetting"), "lstAbbr", 1))
        Assert.Equal({"alice", "bob"}, Column(shown("MfpUserSetting"), "lstUser", 1))
        Assert.Contains("Office", Column(shown("MfpTrackSetting"), "lstTrack", 1))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CGsLpMPh10Plugin = NewPlugin()
        Dim confirmed As Boolean = True
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    ''' <summary>The names of the speed dials that a device of any format (V2.0 to V3.2.2) holds.</summary>
    Private Shared Function AbbrNames(ByVal device As Object) As IEnumerable(Of String)
        Dim names As New List(Of String)
        For Each abbr As Object In device.DeviceDataB02.Address.AbbrCollection
            If CStr(abbr.Name) <> "" Then names.Add(abbr.Name)
        Next
        Return names
    End Function

    ''' <summary>The plug-in's source task of a bulk copy, its dialogs owned by the wizard's window as 119 sets it.</summary>
    Private Function SourceTask(ByVal plugin As CGsLpMPh10Plugin) As PluginDefine.IExecutableTask
        Dim task As PluginDefine.IExecutableTask = plugin.GetBulkCopySourceDeviceLoadTask("bulkcopy.log")
        Dim wizard As New Form
        m_Views.Add(wizard)
        task.Parent = wizard
        Return task
    End Function

    <Fact>
    Public Sub ASavedLocalFileConvertsToV2AndToEveryOlderFormat()
        ' The source task of a bulk copy keeps what it read in the device's local file.
        Dim plugin As CGsLpMPh10Plugin = NewPlugin(False)
        Dim task As PluginDefine.IExecutableTask = SourceTask(plugin)
        Answering(Sub() task.Execute())
        Assert.True(task.ExecuteResult)

        Dim saved As String = Path.Combine(m_Folder, "saved.dat")
        Assert.True(plugin.SaveLocalFile(Path.Combine(m_Folder, "stand-in.dat"), CryptoKey, saved, "another key"))
        Assert.Equal({"Sales", "Support", "Accounts"}, AbbrNames(plugin.ConvertToV2DataFormat(saved, "another key")))
        Dim all() As DRADEVIO.bt.psa.v2.DataObject.IDevice = plugin.ConvertToAllDataFormat(saved, "another key")
        Assert.Equal({"CDevice"}, all.Take(6).Select(Function(d) d.GetType().Name).Distinct())
        For Each device As Object In all.Take(6)
            Assert.Equal({"Sales", "Support", "Accounts"}, AbbrNames(device))
        Next
    End Sub

    <Fact>
    Public Sub BulkCopyReadsTheSourceThroughThePluginsTask()
        ' As 119's ConnectSourceDevicePanel runs it: the plug-in's task inside Sdk2Com's CBulkCopyLoad.
        Dim load As New CBulkCopyLoad(SourceTask(NewPlugin(False)), m_Folder, True, False, False, False)
        Dim loaded As Boolean
        Answering(Sub() loaded = load.Execute())
        Assert.True(loaded)
        Assert.Equal({"Sales", "Support", "Accounts"}, AbbrNames(load.TargetDevice))
    End Sub

End Class
