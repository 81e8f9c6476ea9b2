' Checks the host's plugin side through the test plugin and launcher types compiled into this
' assembly. The loader must return only real plugin or launcher types from a folder's assemblies.
' The host must keep a device locked while its plugin window is shown and save the list
' afterwards, and a device kept as a local file must open from the program's data folder. The
' plugin's OnShown callback is the hook for checking state while the window is open.
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppUtility
Imports DRADEVIO.bt.psda.Core.DeviceManager.GUI
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader.proxyclass
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

''' <summary>042's host side: finding the device plugins and opening a device through one.</summary>
Public Class DevicePluginTests

    ''' <summary>
    ''' Each call makes a new GUID-named temp folder, and nothing here deletes it.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub LoaderFindsTheConcretePluginsOfTheRuntimeFolderOnly()
        Dim runtime As String = NewFolder()
        ' Copying this test assembly under a new name is what puts CTestPlugin in front of the
        ' loader, and the assert requires it to be the only result.
        File.Copy(GetType(CTestPlugin).Assembly.Location, Path.Combine(runtime, "Host.Tests.dll"))
        Dim found = CDevicePluginLoader.LoadDevicePlugins(runtime)
        Assert.IsType(Of CTestPlugin)(Assert.Single(found))

        Dim withoutPlugin As String = NewFolder()
        File.Copy(GetType(Bean).Assembly.Location, Path.Combine(withoutPlugin, "DRADEVIO.bt.psda.Core.DataContainer.dll"))
        ' A file that is not an assembly and an assembly without plugins must both be passed over,
        ' leaving the result empty.
        File.WriteAllText(Path.Combine(withoutPlugin, "native.dll"), "not an assembly")
        Assert.Empty(CDevicePluginLoader.LoadDevicePlugins(withoutPlugin))
    End Sub

    <Fact>
    Public Sub OpenedDeviceIsLockedWhileItsWindowIsShownAndItsChangeIsSaved()
        Dim context As New Bean("AppContext")
        context.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        context.SetValue("CoreDocumentFolder", NewFolder())
        Dim plugin As New CTestPlugin()
        Using host As New FDeviceManager(context, New List(Of AbstractDevicePlugin) From {plugin})
            Dim device As Bean = host.DeviceListManager.CreateNewDeviceBean()
            device.SetValue("PluginName", GetType(CTestPlugin).FullName)
            host.DeviceListManager.DeviceList.Add(device)
            Dim lockedWhileShown As Boolean = False
            ' The callback runs while the window is open and asks with a new job ID, so CanEdit is
            ' False only if the host's own lock on the device is still held.
            plugin.OnShown = Sub() lockedWhileShown = Not host.DeviceLockManager.CanEdit(CJobUtility.GetJobID(), device.GetValueAsString("Key"))

            Assert.True(host.OpenDevice(device, "admin"))
            Assert.True(lockedWhileShown)
            ' Once OpenDevice has returned, the lock table must be empty again.
            Assert.Empty(host.DeviceLockManager.LockDeviceTable)
        End Using
        Dim reread As New CDeviceListManager(context, New List(Of CPluginManifest))
        ' This test never sets the name, so "Renamed" has to come from the open and must already
        ' be in the saved list when a new manager reads it.
        Assert.Equal("Renamed", Assert.Single(reread.DeviceList).GetValueAsString("RegistrationName"))
    End Sub

    <Fact>
    Public Sub DeviceKeptAsLocalFileIsListedAndOpensFromItWithoutAdministrator()
        Dim context As New Bean("AppContext")
        context.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        context.SetValue("CoreDocumentFolder", NewFolder())
        Dim exported As String = Path.Combine(NewFolder(), "exported.dat")
        File.WriteAllText(exported, "device data")
        ' The program makes its data folder at its start.
        Directory.CreateDirectory(DRADEVIO.bt.psda.Core.DeviceManager.MainModule.MyApp.DataFolder)
        Dim plugin As New CTestPlugin()
        Using host As New FDeviceManager(context, New List(Of AbstractDevicePlugin) From {plugin})
            Dim device As Bean = host.DeviceListManager.CreateNewDeviceBean()
            device.SetValue("PluginName", GetType(CTestPlugin).FullName)
            host.DeviceListManager.DeviceList.Add(device)
            ' SaveLocalFile returns a second bean for the local-file copy, and the reread at the
            ' end expects both entries.
            Dim localDevice As Bean = host.SaveLocalFile(device, exported)
            Dim opened As String = Nothing
            ' The path is built by plain concatenation, so DataFolderPath has to end with a
            ' separator for the read to find the file.
            plugin.OnShown = Sub() If plugin.TargetDeviceManagementInfo.IsLocalFileManagement Then opened = File.ReadAllText(plugin.DataFolderPath & plugin.TargetDeviceManagementInfo.LocalFileName)

            Assert.True(host.OpenDevice(localDevice, ""))
            Assert.Equal("device data", opened)
            ' The copy lands in the program's data folder rather than a temp folder, so it is
            ' removed here.
            File.Delete(plugin.DataFolderPath & plugin.TargetDeviceManagementInfo.LocalFileName)
        End Using
        Dim reread As New CDeviceListManager(context, New List(Of CPluginManifest))
        ' The original entry comes first and the local-file entry second, in list order.
        Assert.Equal({"False", "True"}, reread.DeviceList.Select(Function(d) d.GetValueAsString("IsLocalFileManagement")))
    End Sub

    <Fact>
    Public Sub ExternalApplicationsOfTheRuntimeFolderStartWithTheDevice()
        Dim runtime As String = NewFolder()
        File.Copy(GetType(CTestLauncher).Assembly.Location, Path.Combine(runtime, "Host.Tests.dll"))
        Dim launcher = Assert.IsType(Of CTestLauncher)(Assert.Single(CDevicePluginLoader.LoadExternalAppLaunchers(runtime)))

        Dim context As New Bean("AppContext")
        context.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        context.SetValue("CoreDocumentFolder", NewFolder())
        Using host As New FDeviceManager(context, New List(Of AbstractDevicePlugin))
            Dim device As Bean = host.DeviceListManager.CreateNewDeviceBean()
            device.SetValue("HostAddress", "127.0.0.1")
            device.SetValue("RegistrationName", "Lobby")
            host.LaunchExternalApp(launcher, device, "admin")
        End Using
        Assert.Equal({"127.0.0.1", "Lobby", "", "True", "admin"}, launcher.Given)
    End Sub
End Class
