' Each test gets a new host whose function plugins come from four assemblies copied into a runtime
' folder under a temp root. The host's list holds two devices, each backed by its own server
' loaded from the same data file. The wizard tests call RunFunction with a WizardDriver that
' answers the pages, then read each server back over its own requests to see what was written.
' Dispose tears down the host, the servers and then the folder.
Imports System.Windows.Forms
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppUtility
Imports DRADEVIO.bt.psda.Core.DeviceManager.GUI
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.OpenAPISDK.BaseLayer

''' <summary>
''' The device manager's Functions menu: the function plugins found in the runtime folder (003, 119, 141, and 004's three wizards), and the
''' config-file plugin (003) and 004's address-book wizard run from it over two stand-in devices (stubs/OpenApiDevice, Sdk2Com.Tests'
''' device-maintenance.xml) of the list.
''' </summary>
Public Class FunctionsMenuTests
    Implements IDisposable

    ''' <summary>
    ''' The same password is given to the wizard and used for login and decryption when reading
    ''' back, so both sides must agree on it.
    ''' </summary>
    Private Const ADMIN_PASSWORD As String = "12345678"
    ''' <summary>
    ''' Keeps the servers in the same order as the list's devices, so m_Servers(i) backs
    ''' DeviceList(i), and lets Dispose stop each one.
    ''' </summary>
    Private ReadOnly m_Servers As New List(Of OpenApiDevice.DeviceServer)
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Host As FDeviceManager

    Public Sub New()
        ' The user's data folder (Mono reads it from XDG_DATA_HOME).
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", m_Folder)
        Dim runtime As String = Path.Combine(m_Folder, "runtime")
        Directory.CreateDirectory(runtime)
        ' Copying each type's assembly into the runtime folder is what makes its wizards appear as
        ' function plugins.
        For Each entry As Type In {GetType(DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.GUI.CWizardControl), GetType(DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.GUI.CWizardControl), GetType(DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.GUI.CWizardControl), GetType(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.CWizard)}
            File.Copy(entry.Assembly.Location, Path.Combine(runtime, Path.GetFileName(entry.Assembly.Location)))
        Next

        Dim context As New Bean("AppContext")
        context.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        context.SetValue("CoreDocumentFolder", m_Folder)
        ' The host gets the test device plugin as its only device plugin, plus whatever function
        ' plugins the loader finds in the runtime folder.
        m_Host = New FDeviceManager(context, New List(Of AbstractDevicePlugin) From {New CTestPlugin()}, CDevicePluginLoader.LoadFunctionPlugins(runtime))
        ' Builds two devices, 0 and 1; each host address carries the port its server reports after
        ' starting, and the lock test finds device 0 by its indexed name.
        For i As Integer = 0 To 1
            Dim server As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-maintenance.xml"))
            server.Start(0)
            m_Servers.Add(server)
            Dim device As Bean = m_Host.DeviceListManager.CreateNewDeviceBean()
            device.SetValue("RegistrationName", "stand-in " & i)
            device.SetValue("HostAddress", "127.0.0.1:" & server.Port)
            device.SetValue("PluginName", GetType(CTestPlugin).FullName)
            m_Host.DeviceListManager.DeviceList.Add(device)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Host.Dispose()
        For Each server As OpenApiDevice.DeviceServer In m_Servers
            server.Stop()
        Next
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function FunctionMenu() As ToolStripMenuItem
        ' Single throws unless exactly one top-level item has this text, and Cast throws if any
        ' top-level item is not a ToolStripMenuItem.
        Return m_Host.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().Single(Function(item) item.Text = "&Functions")
    End Function

    ''' <summary>Runs 003 from the menu's code path with a settings file; the wizard is answered by the driver.</summary>
    Private Function RunConfigFileSetting(ByVal settings As Byte(), ByVal driver As WizardDriver) As CDeviceManagementInfoCollection
        ' The 32-byte key holds the UTF-8 bytes of "file-pass" (9 bytes) at its start, with bytes
        ' 9 to 31 left zero.
        Dim key(31) As Byte
        Text.Encoding.UTF8.GetBytes("file-pass").CopyTo(key, 0)
        Dim crypter As New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter
        crypter.Encrypt_AES_CBC(settings, key)
        ' The buffer is sized from EncryptDataSize before EncryptDataGet copies the encrypted
        ' bytes into it.
        Dim data(crypter.EncryptDataSize - 1) As Byte
        crypter.EncryptDataGet(data)
        driver.FilePath = Path.Combine(m_Folder, "cards.bin")
        File.WriteAllBytes(driver.FilePath, data)
        ' The driver types this same password text into the wizard, which must then be able to
        ' open the file.
        driver.Password = "file-pass"
        driver.AdminPassword = ADMIN_PASSWORD
        ' The whole device list is passed, so the wizard sees both devices; the returned
        ' collection holds the devices that were left out.
        Return m_Host.RunFunction(GetType(DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.GUI.CWizardControl), m_Host.DeviceListManager.DeviceList)
    End Function

    ''' <summary>The settings the device keeps, decrypted with its administrator password; Nothing when it has none.</summary>
    Private Function ReadSettings(ByVal server As OpenApiDevice.DeviceServer) As Byte()
        Dim req As New AppRequest.AppRequest("127.0.0.1:" & server.Port, 0, False, "", "", New DataModels.ExVersion With {.Major = 3, .Minor = 2})
        Dim login As String = req.Request("AppReqLogin", 0, 0, "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>" & ADMIN_PASSWORD & "</Password></OperatorInfo></AppReqLogin>")
        ' The AuthKey taken from the login response is needed for the config-file request that
        ' follows.
        Dim authKey As String = Text.RegularExpressions.Regex.Match(login, "<AuthKey>(\w+)</AuthKey>").Groups(1).Value
        Dim saved As String = Path.Combine(m_Folder, "read" & server.Port & ".cfg")
        ' The response is saved to a per-port file so the two devices' reads do not overwrite each
        ' other.
        req.Request("AppReqGetConfigFile", 0, 0, "<AppReqGetConfigFile><OperatorInfo><AuthKey>" & authKey & "</AuthKey></OperatorInfo><FileName>ConfigFile</FileName></AppReqGetConfigFile>", saved, True)
        Dim written As Byte() = Nothing
        ' Nothing is returned both when no file was saved and when decryption or its check fails,
        ' which is how the lock test shows a device got no settings.
        If File.Exists(saved) AndAlso New CCryptoController().DecryptoAndCheckMfpConfigFile(File.ReadAllBytes(saved), ADMIN_PASSWORD, written) Then Return written
        Return Nothing
    End Function

    <Fact>
    Public Sub FunctionsMenuListsTheFunctionPluginsOfTheRuntimeFolder()
        ' Sorting removes any dependence on discovery order; the four copied assemblies yield six
        ' menu items.
        Assert.Equal({"Bulk Account Track Maintenance...", "Bulk Address Book Maintenance...", "Bulk Configuration File Setting...", "Bulk Copy...", "Bulk Root Certificate Setting...", "Bulk User Maintenance..."}, FunctionMenu().DropDownItems.Cast(Of ToolStripItem)().Select(Function(item) item.Text).OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub ConfigFileSettingFromTheMenuWritesToBothDevicesAndReportsEach()
        Dim settings As Byte() = {10, 20, 30, 40, 50}
        Using driver As New WizardDriver
            ' An empty result means no device was left out, and the driver must have passed these
            ' three pages in order.
            Assert.Empty(RunConfigFileSetting(settings, driver))
            Assert.Equal({"SelectConfigFilePanel", "SelectSourceDevicePanel", "WriteConfigDataResult"}, driver.Pages)
            Assert.Equal({"Success", "Success"}, driver.Results)
        End Using
        For Each server As OpenApiDevice.DeviceServer In m_Servers
            Assert.Equal(settings, ReadSettings(server))
        Next
        ' every lock that the wizard took is released
        Assert.Empty(m_Host.DeviceLockManager.LockDeviceTable)
    End Sub

    <Fact>
    Public Sub DeviceLockedByAnotherJobIsLeftOutWithItsStatus()
        ' Device 0 is locked under a job ID that differs from the host's, as a second job would
        ' hold it.
        Dim locked As Bean = m_Host.DeviceListManager.DeviceList(0)
        Dim otherJob As Bean = m_Host.DeviceLockManager.GetLockObject()
        otherJob.SetValue("Key", locked.GetValueAsString("Key"))
        otherJob.SetValue("JobID", CJobUtility.GetJobID())
        m_Host.DeviceLockManager.LockDevice(otherJob)

        Using driver As New WizardDriver
            ' RunConfigFileSetting returns only the devices left out, so exactly one entry is
            ' expected.
            Dim skipped As CDeviceManagementInfo = Assert.Single(RunConfigFileSetting({1, 2, 3}, driver).Cast(Of CDeviceManagementInfo)())
            Assert.Equal("stand-in 0", skipped.RegisterName)
            Assert.Equal(CDeviceManagementInfo.EFaultStatus.DeviceLock, skipped.FaultStatus)
            Assert.Contains("stand-in 0", driver.Messages(0))
            Assert.Equal({"Success"}, driver.Results)
        End Using
        ' Device 0 was skipped, so it holds no settings file and ReadSettings gives Nothing.
        Assert.Null(ReadSettings(m_Servers(0)))
        Assert.Equal({1, 2, 3}, ReadSettings(m_Servers(1)))
        ' the other job still holds its device
        Assert.False(m_Host.DeviceLockManager.CanEdit(CJobUtility.GetJobID(), locked.GetValueAsString("Key")))
    End Sub

    ''' <summary>The names of the address book's entries that the device keeps.</summary>
    Private Function Abbrs(ByVal server As OpenApiDevice.DeviceServer) As IEnumerable(Of String)
        ' The address book is read with the same admin password the wizard used, and Execute must
        ' succeed before its data can be read.
        Dim read As New CGetAddress(m_Folder, CDevice.VLANCase.Non) With {.HostAddress = "127.0.0.1:" & server.Port, .RegisteredMfpName = "stand-in", .AdminPassword = ADMIN_PASSWORD}
        Assert.True(read.Execute())
        Return read.TargetDevice.DeviceDataB02.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name)
    End Function

    <Fact>
    Public Sub AddressBookEntryImportedFromACsvFileIsWrittenToBothDevices()
        ' The definitions 004 ships, in the user's data folder as the program installs them.
        Dim definitions As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata", "Data", "Define")
        For Each source As String In Directory.GetFiles(definitions, "*", SearchOption.AllDirectories)
            ' Cutting the source folder's length plus one separator keeps the path relative, so a
            ' file at definitions/x/y.xml lands at x/y.xml under the target Define folder.
            Dim target As String = Path.Combine(m_Folder, "SYVOZA JALNEVO", "PSDA", "Systemdata", "Data", "Define", source.Substring(definitions.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(source, target)
        Next
        ' The stand-ins' audit log is nearly full: the user's option, where the program reads it, lets the write go on.
        Dim optionFile As String = DRADEVIO.bt.psda.Core.DeviceManager.MainModule.MyApp.AppOptionFile
        ' The option file's folder is everything in AppOptionFile before its last backslash.
        Directory.CreateDirectory(optionFile.Remove(optionFile.LastIndexOf("\"c)))
        File.WriteAllText(optionFile, "<CAppOption><BulkFunctionLogNearFullGoNext>true</BulkFunctionLogNearFullGoNext></CAppOption>")
        Dim csv As String = Path.Combine(m_Folder, "abbr.csv")
        ' The CSV has a header row and one entry named Legal, which is the name looked for on each
        ' device below.
        File.WriteAllText(csv, "name,key,mail" & vbCrLf & "Legal,legal,legal@example.com" & vbCrLf)
        Try
            Using driver As New WizardDriver With {.AdminPassword = ADMIN_PASSWORD, .FilePath = csv}
                Assert.Empty(m_Host.RunFunction(GetType(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.abbr.CAbbrMaintenanceWizard), m_Host.DeviceListManager.DeviceList))
                For Each server As OpenApiDevice.DeviceServer In m_Servers
                    ' On failure, the message joins the driver's pages, messages and results to
                    ' show where the wizard stopped.
                    Assert.True(Abbrs(server).Contains("Legal"), String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results))
                Next
            End Using
        Finally
            ' Runs in Finally so the option file is removed even when the write or an assert
            ' fails.
            File.Delete(optionFile)
        End Try
    End Sub

End Class
