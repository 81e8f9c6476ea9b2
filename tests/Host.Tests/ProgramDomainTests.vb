Imports System.Windows.Forms
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppUtility
Imports DRADEVIO.bt.psda.Core.DeviceManager.GUI
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader.proxyclass

''' <summary>
''' The program's own folder (build/bin/DRADEVIObtpsdaCoreDeviceManager) with its plugins/PSDA/runtime, run in a
''' domain that has that folder as its base and the program's .exe.config as its config, so that nothing of this
''' test project's folder or config (its binding redirects) takes part. Plugin 173 is loaded from there by the loader
''' and opened by the host against the stand-in device (stubs/OpenApiDevice, SdkLibV34.Tests' device-v34.xml).
''' </summary>
Public Class ProgramDomainTests

    Private Const PLUGIN_173 As String = "DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.CiOpPh20Plugin"
    Private Const PLUGIN_038 As String = "DRADEVIO.bt.psa.v4.Plugin.GartaLia.CGartaLia"

    ''' <summary>
    ''' Runs the program's side in a new program domain, with a user data folder of its own and a stand-in device
    ''' started on the data file; run gets the program's side, the device's address and the data folder.
    ''' </summary>
    Private Shared Function InProgram(Of T)(ByVal dataFile As String, ByVal run As Func(Of CProgramDomain, String, String, T)) As T
        Dim programFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "DRADEVIObtpsdaCoreDeviceManager", Path.GetFileName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)))
        Dim folder As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", folder)
        Dim device As New OpenApiDevice.DeviceServer(dataFile)
        device.Start(0)
        Try
            Dim setup As New AppDomainSetup With {.ApplicationBase = programFolder, .ConfigurationFile = Path.Combine(programFolder, "DRADEVIO.bt.psda.Core.DeviceManager.exe.config")}
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, setup)
            Dim program As CProgramDomain = CType(domain.CreateInstanceFromAndUnwrap(GetType(CProgramDomain).Assembly.Location, GetType(CProgramDomain).FullName), CProgramDomain)
            Return run(program, "127.0.0.1:" & device.Port, folder)
        Finally
            device.Stop()
            Directory.Delete(folder, True)
        End Try
    End Function

    <Fact>
    Public Sub PluginWindowsOfTheRuntimeFolderLoadTheirPreserializedResources()
        Assert.Equal("MfpUserSetting", InProgram(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"),
                                                 Function(program, address, folder) program.ShowDevicePage(PLUGIN_173, address, "12345678", "AuthUserType", folder)))
    End Sub

    <Fact>
    Public Sub DeviceOpenedWithSaveTickedOpensAgainWithoutThePasswordDialog()
        Dim asked As String() = InProgram(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"),
                                          Function(program, address, folder) program.OpenAgainAfterSave(PLUGIN_173, address, "12345678", folder))
        Assert.Contains("AdminPasswordInputView", asked(0).Split(","c))
        ' Neither the program's password dialog (a plain Form) nor the load's asks again; the window loads.
        Assert.DoesNotContain("AdminPasswordInputView", asked(1).Split(","c))
        Assert.DoesNotContain("Form", asked(1).Split(","c))
        Assert.Contains("FDeviceView", asked(1).Split(","c))
    End Sub

    <Fact>
    Public Sub SuperRestoreLeftPendingRunsAtTheNextOpenAfterARestart()
        ' Account tracks on a device with a hard disk (the auth restore's menu item needs it), which takes two tracks
        ' at most; its track counters are kept apart (as Plugin173.Tests' auth restore has them).
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"))
        data.SelectSingleNode("//Option/Hdd/Installed").InnerText = "true"
        data.SelectSingleNode("//AuthSetting/AuthMode/AuthType").InnerText = "None"
        CType(data.SelectSingleNode("/Device/Items/TrackSetting"), Xml.XmlElement).SetAttribute("Max", "2")
        Dim boxes As Xml.XmlElement = data.CreateElement("UserBoxList")
        boxes.SetAttribute("List", "BoxInfo")
        boxes.SetAttribute("Key", "BoxID")
        data.SelectSingleNode("/Device/Items").AppendChild(boxes)
        data.SelectSingleNode("/Device/Items").AppendChild(data.CreateElement("TrackCounter"))
        Dim dataFile As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N") & ".xml")
        data.Save(dataFile)
        Try
            Dim result As String() = InProgram(dataFile, Function(program, address, folder) program.RestoreLeftHalfway(PLUGIN_173, "AuthAccountType", address, "12345678", folder))
            ' The restore stopped at the third track: the list keeps the restore and its saved file; the next open
            ' wrote the saved tracks back (the device held the renamed one) and the list no longer asks for it.
            Assert.StartsWith("True ", result(0))
            Assert.Equal("Office,Lab", result(1))
            Assert.Equal("False ", result(2))
        Finally
            File.Delete(dataFile)
        End Try
    End Sub

    <Fact>
    Public Sub SuperRestoreOfPlugin038WritesTheSavedTracksBackThroughSdkLibV42()
        ' Users on account tracks, on a device that takes two tracks at most.
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device42.xml"))
        data.SelectSingleNode("//AuthSetting/TrackMode/TrackType").InnerText = "OnWithUserAuthentication"
        CType(data.SelectSingleNode("/Device/Items/TrackSetting"), Xml.XmlElement).SetAttribute("Max", "2")
        Dim dataFile As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N") & ".xml")
        data.Save(dataFile)
        Try
            Dim result As String() = InProgram(dataFile, Function(program, address, folder) program.RestoreLeftHalfway(PLUGIN_038, "AuthUserType", address, "12345678", folder))
            Assert.StartsWith("True ", result(0))
            Assert.Equal("Office,Lab", result(1))
            Assert.Equal("False ", result(2))
        Finally
            File.Delete(dataFile)
        End Try
    End Sub
End Class

''' <summary>The program's side of ProgramDomainTests, created in the program's domain.</summary>
Public Class CProgramDomain
    Inherits MarshalByRefObject

    ''' <summary>
    ''' Loads the device plugins of the runtime folder as MainModule does, opens the device through the host, answers
    ''' the first load's password and selects the device window's tree node of that node type. Returns the names of
    ''' the windows then shown, or the error the selection raised.
    ''' </summary>
    Public Function ShowDevicePage(ByVal pluginName As String, ByVal hostAddress As String, ByVal password As String, ByVal nodeType As String, ByVal dataFolder As String) As String
        Dim shown As String = "no device window"
        Using host As FDeviceManager = NewHost(dataFolder)
            Dim device As Bean = AddDevice(host, pluginName, hostAddress)
            Answering(Sub() host.OpenDevice(device, password), password, False,
                      Sub(view)
                          Try
                              SelectNode(view, nodeType)
                              shown = String.Join(",", view.MdiChildren.Select(Function(child) child.GetType().Name))
                          Catch ex As Exception
                              shown = ex.GetBaseException().ToString()
                          End Try
                      End Sub)
        End Using
        Return shown
    End Function

    ''' <summary>
    ''' Opens the device through the host with Save ticked in the first load's password dialog; then, the program
    ''' started again, from its list as the user opens it (Device > Open...). Returns the dialogs answered each time.
    ''' </summary>
    Public Function OpenAgainAfterSave(ByVal pluginName As String, ByVal hostAddress As String, ByVal password As String, ByVal dataFolder As String) As String()
        Dim asked As New List(Of String)
        Using host As FDeviceManager = NewHost(dataFolder)
            Dim device As Bean = AddDevice(host, pluginName, hostAddress)
            asked.Add(String.Join(",", Answering(Sub() host.OpenDevice(device, password), password, True)))
        End Using
        Using host As FDeviceManager = NewHost(dataFolder)
            host.Show()
            host.Controls.OfType(Of ListView)().Single().Items(0).Selected = True
            Dim openItem As ToolStripItem = CType(host.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(0)
            asked.Add(String.Join(",", Answering(Sub() openItem.PerformClick(), password, False)))
        End Using
        Return asked.ToArray()
    End Function

    ''' <summary>
    ''' Opens the device through the host, renames its first account track in the window (the page of that node type
    ''' shown), adds one and restores the auth settings (File > Restore auth settings), which the stand-in stops at the
    ''' third track; then, the program started again, opens it again. Returns the list's super restore (Enable and file) after each open, and between
    ''' them the tracks that the window of the second open shows.
    ''' </summary>
    Public Function RestoreLeftHalfway(ByVal pluginName As String, ByVal nodeType As String, ByVal hostAddress As String, ByVal password As String, ByVal dataFolder As String) As String()
        Using host As FDeviceManager = NewHost(dataFolder)
            Dim device As Bean = AddDevice(host, pluginName, hostAddress)
            Answering(Sub() host.OpenDevice(device, password), password, False,
                      Sub(view)
                          SelectNode(view, nodeType)
                          Dim tracks As Object = CObj(view).TargetDevice.DeviceData.Authentication.TrackCollection
                          tracks.Item(0).TrackSetting.TrackName = "Desk"
                          Dim added As Object = tracks.Item(1).Copy()
                          added.TrackSetting.TrackID = ""
                          added.TrackSetting.TrackName = "Hall"
                          tracks.Add(added)
                          Dim items As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripMenuItem)) = Nothing
                          items = Function(c) c.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(items(i.DropDownItems)))
                          items(view.MainMenuStrip.Items).Single(Function(i) i.Name = "MenuItem_0_6").PerformClick()
                      End Sub)
        End Using
        Dim pending As String = SuperRestore(dataFolder)
        Dim shown As String = Nothing
        Using host As FDeviceManager = NewHost(dataFolder)
            Answering(Sub() host.OpenDevice(host.DeviceListManager.DeviceList(0), password), password, False,
                      Sub(view) shown = String.Join(",", CType(CObj(view).TargetDevice.DeviceData.Authentication.TrackCollection, IEnumerable).Cast(Of Object)().Select(Function(t) CStr(t.TrackSetting.TrackName))))
        End Using
        Return {pending, shown, SuperRestore(dataFolder)}
    End Function

    Private Shared Function Context(ByVal dataFolder As String) As Bean
        Dim appContext As New Bean("AppContext")
        appContext.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        appContext.SetValue("CoreDocumentFolder", dataFolder)
        Return appContext
    End Function

    ''' <summary>The program as MainModule starts it, with the device plugins of its runtime folder.</summary>
    Private Shared Function NewHost(ByVal dataFolder As String) As FDeviceManager
        Return New FDeviceManager(Context(dataFolder), CDevicePluginLoader.LoadDevicePlugins(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "plugins", "PSDA", "runtime")))
    End Function

    Private Shared Function AddDevice(ByVal host As FDeviceManager, ByVal pluginName As String, ByVal hostAddress As String) As Bean
        Dim device As Bean = host.DeviceListManager.CreateNewDeviceBean()
        device.SetValue("PluginName", pluginName)
        device.SetValue("HostAddress", hostAddress)
        host.DeviceListManager.DeviceList.Add(device)
        Return device
    End Function

    ''' <summary>The super restore that the saved device list keeps for its device: Enable and the file's name.</summary>
    Private Shared Function SuperRestore(ByVal dataFolder As String) As String
        Dim device As Bean = New CDeviceListManager(Context(dataFolder), New List(Of CPluginManifest)).DeviceList.Single()
        Return device.GetValueAsString("SuperRestoreEnable") & " " & device.GetValueAsString("SuperRestoreFileName")
    End Function

    ''' <summary>
    ''' Runs open (a device opened through the host) while a timer answers its dialogs as a user does: the password
    ''' typed into the password dialogs (Save ticked when save), every other dialog's default button pressed. Once the
    ''' device window has loaded, window(it) runs from the message loop and the window is closed after it. Returns the
    ''' type names of the dialogs answered, FDeviceView for the window loaded and the error window(it) raised.
    ''' </summary>
    Private Shared Function Answering(ByVal open As Action, ByVal password As String, ByVal save As Boolean, Optional ByVal window As Action(Of Form) = Nothing) As List(Of String)
        Dim asked As New List(Of String)
        Dim pressed As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.Enabled AndAlso Not pressed.Contains(f))
                                   If top Is Nothing Then Return
                                   If top.Controls.Find("tvwFunction", True).Length > 0 Then
                                       If CObj(top).TargetDevice Is Nothing Then Return
                                       asked.Add(top.GetType().Name)
                                       pressed.Add(top)
                                       top.BeginInvoke(New Action(Sub()
                                                                      Try
                                                                          If window IsNot Nothing Then window(top)
                                                                      Catch ex As Exception
                                                                          asked.Add(ex.ToString())
                                                                      End Try
                                                                      top.Close()
                                                                  End Sub))
                                   ElseIf top.AcceptButton IsNot Nothing Then
                                       asked.Add(top.GetType().Name)
                                       For Each box As Control In Flatten(top.Controls).Where(Function(c) c.Name.StartsWith("txtPassword"))
                                           box.Text = password
                                       Next
                                       For Each box As CheckBox In Flatten(top.Controls).Where(Function(c) c.Name.StartsWith("chkSave")).OfType(Of CheckBox)()
                                           box.Checked = save
                                       Next
                                       top.BeginInvoke(New Action(Sub()
                                                                      pressed.Add(top)
                                                                      top.AcceptButton.PerformClick()
                                                                      pressed.Remove(top)
                                                                  End Sub))
                                   End If
                               End Sub
        timer.Start()
        Try
            open()
        Finally
            timer.Dispose()
        End Try
        Return asked
    End Function

    ''' <summary>Selects the node of the device window's function tree whose node type has that name.</summary>
    Private Shared Sub SelectNode(ByVal view As Form, ByVal nodeType As String)
        Dim tree As TreeView = view.Controls.Find("tvwFunction", True).OfType(Of TreeView).Single()
        tree.SelectedNode = Flatten(tree.Nodes).First(Function(node) node.Tag IsNot Nothing AndAlso node.Tag.ToString() = nodeType)
        Application.DoEvents()
    End Sub

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(node) {node}.Concat(Flatten(node.Nodes)))
    End Function

    Private Shared Function Flatten(ByVal controls As Control.ControlCollection) As IEnumerable(Of Control)
        Return controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Flatten(c.Controls)))
    End Function
End Class
