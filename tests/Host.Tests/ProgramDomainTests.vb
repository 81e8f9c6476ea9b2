Imports System.Windows.Forms
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.GUI
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader

''' <summary>
''' The program's own folder (build/bin/DRADEVIObtpsdaCoreDeviceManager) with its plugins/PSDA/runtime, run in a
''' domain that has that folder as its base and the program's .exe.config as its config, so that nothing of this
''' test project's folder or config (its binding redirects) takes part. Plugin 173 is loaded from there by the loader
''' and opened by the host against the stand-in device (stubs/OpenApiDevice, SdkLibV34.Tests' device-v34.xml).
''' </summary>
Public Class ProgramDomainTests

    <Fact>
    Public Sub PluginWindowsOfTheRuntimeFolderLoadTheirPreserializedResources()
        Dim programFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "DRADEVIObtpsdaCoreDeviceManager", Path.GetFileName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)))
        Dim folder As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", folder)
        Dim device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"))
        device.Start(0)
        Try
            Dim setup As New AppDomainSetup With {.ApplicationBase = programFolder, .ConfigurationFile = Path.Combine(programFolder, "DRADEVIO.bt.psda.Core.DeviceManager.exe.config")}
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, setup)
            Dim program As CProgramDomain = CType(domain.CreateInstanceFromAndUnwrap(GetType(CProgramDomain).Assembly.Location, GetType(CProgramDomain).FullName), CProgramDomain)
            Assert.Equal("MfpUserSetting", program.ShowDevicePage("DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.CiOpPh20Plugin", "127.0.0.1:" & device.Port, "12345678", "AuthUserType", folder))
        Finally
            device.Stop()
            Directory.Delete(folder, True)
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
        Dim context As New Bean("AppContext")
        context.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        context.SetValue("CoreDocumentFolder", dataFolder)
        Dim shown As String = "no device window"
        Using host As New FDeviceManager(context, CDevicePluginLoader.LoadDevicePlugins(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "plugins", "PSDA", "runtime")))
            Dim device As Bean = host.DeviceListManager.CreateNewDeviceBean()
            device.SetValue("PluginName", pluginName)
            device.SetValue("HostAddress", hostAddress)
            host.DeviceListManager.DeviceList.Add(device)
            Dim pressed As New HashSet(Of Form)
            Dim timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.Enabled AndAlso Not pressed.Contains(f))
                                       If top Is Nothing Then Return
                                       Dim tree As TreeView = top.Controls.Find("tvwFunction", True).OfType(Of TreeView).FirstOrDefault()
                                       If tree Is Nothing AndAlso top.AcceptButton IsNot Nothing Then
                                           For Each box As Control In top.Controls.Find("txtPassword", True).Concat(top.Controls.Find("txtPasswordConfirm", True))
                                               box.Text = password
                                           Next
                                           top.BeginInvoke(New Action(Sub()
                                                                          pressed.Add(top)
                                                                          top.AcceptButton.PerformClick()
                                                                          pressed.Remove(top)
                                                                      End Sub))
                                       ElseIf tree IsNot Nothing AndAlso CObj(top).TargetDevice IsNot Nothing Then
                                           timer.Stop()
                                           Try
                                               tree.SelectedNode = Flatten(tree.Nodes).First(Function(node) node.Tag IsNot Nothing AndAlso node.Tag.ToString() = nodeType)
                                               shown = String.Join(",", top.MdiChildren.Select(Function(child) child.GetType().Name))
                                           Catch ex As Exception
                                               shown = ex.GetBaseException().ToString()
                                           End Try
                                           top.Close()
                                       End If
                                   End Sub
            timer.Start()
            host.OpenDevice(device, password)
            timer.Dispose()
        End Using
        Return shown
    End Function

    Private Shared Function Flatten(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(node) {node}.Concat(Flatten(node.Nodes)))
    End Function
End Class
