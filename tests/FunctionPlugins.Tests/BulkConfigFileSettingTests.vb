' These tests run the bulk config-file plug-in's CWizardControl against two local OpenApiDevice
' servers while WizardDriver answers the pages. The constructor points XDG_DATA_HOME at a fresh
' temp folder, creates the data folders and starts the servers; Dispose stops them and deletes the
' folder, so every test gets its own folder and devices. DeviceList builds the collection the
' wizard receives, and UserFile encrypts the settings that the wizard is given. ReadConfigFile
' logs in to a device and downloads what was written, so each test can decrypt it and compare it
' with the input.
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK.BaseLayer

''' <summary>
''' Plug-in 003 as the host's Functions menu runs it: its CWizardControl over the device list, the
''' wizard answered by WizardDriver, against two stand-in devices (stubs/OpenApiDevice).
''' </summary>
Public Class BulkConfigFileSettingTests
    Implements IDisposable

    ''' <summary>
    ''' Every DeviceList entry carries this admin password, ReadConfigFile logs in with it, and the
    ''' written config file is decrypted with it.
    ''' </summary>
    Friend Const ADMIN_PASSWORD As String = "12345678"
    Private ReadOnly m_Devices As New List(Of OpenApiDevice.DeviceServer)
    ''' <summary>
    ''' The GUID in the name keeps each test instance's folder apart; Dispose deletes the whole
    ''' folder recursively.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "FunctionPluginsTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' The user's data folder, as the host keeps it (Mono reads it from XDG_DATA_HOME), with the
        ' folder the wizard copies the chosen file into.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", m_Folder)
        Directory.CreateDirectory(Path.Combine(m_Folder, "SYVOZA JALNEVO", "PSDA", "Systemdata", "data"))
        ' Where the path separator is "/", this creates a single folder whose name contains the
        ' backslashes, so a path joined with backslashes also resolves under the data folder.
        Directory.CreateDirectory(Path.Combine(m_Folder, "SYVOZA JALNEVO", "PSDA\Systemdata\data\"))
        For i As Integer = 1 To 2
            Dim device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-certificates.xml"))
            ' Each server is started with 0, and DeviceList and ReadConfigFile then address it
            ' through its Port.
            device.Start(0)
            m_Devices.Add(device)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each device As OpenApiDevice.DeviceServer In m_Devices
            device.Stop()
        Next
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The device list as the host hands it over: each device may take a local file.</summary>
    Friend Shared Function DeviceList(ByVal devices As IEnumerable(Of OpenApiDevice.DeviceServer)) As CDeviceManagementInfoCollection
        Dim list As New CDeviceManagementInfoCollection
        For Each device As OpenApiDevice.DeviceServer In devices
            ' The name and MAC suffixes come from list.Count before Add, so the first entry ends
            ' in 0 and the second in 1; the reports expected by the first test rely on these
            ' names.
            Dim info As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & device.Port, .MacAddress = "02-00-00-00-00-" & list.Count, .RegisterName = "stand-in " & list.Count}
            info.AdminInfo.Password = ADMIN_PASSWORD
            ' A saved password lets the wizard reach the device without asking for one; the third
            ' test clears this on two entries.
            info.AdminInfo.SavePassword = True
            For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.LocalFilePath, CEnumDefine.EFunction.Address, CEnumDefine.EFunction.Authentication}
                info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = False})
            Next
            list.Add(info)
        Next
        Return list
    End Function

    Private Function ReadConfigFile(ByVal device As OpenApiDevice.DeviceServer) As Byte()
        ' Each call opens its own connection to the device's port, asking for version 3.2.
        Dim req As New AppRequest.AppRequest("127.0.0.1:" & device.Port, 0, False, "", "", New DataModels.ExVersion With {.Major = 3, .Minor = 2})
        Dim login As String = req.Request("AppReqLogin", 0, 0, "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>" & ADMIN_PASSWORD & "</Password></OperatorInfo></AppReqLogin>")
        ' The AuthKey is cut from the login reply by a regex and comes out empty if the reply has
        ' none.
        Dim authKey As String = Text.RegularExpressions.Regex.Match(login, "<AuthKey>(\w+)</AuthKey>").Groups(1).Value
        Dim saved As String = Path.Combine(m_Folder, "read" & device.Port & ".cfg")
        ' The download is saved under a name that includes the port, so two devices never
        ' overwrite each other's copy.
        req.Request("AppReqGetConfigFile", 0, 0, "<AppReqGetConfigFile><OperatorInfo><AuthKey>" & authKey & "</AuthKey></OperatorInfo><FileName>ConfigFile</FileName></AppReqGetConfigFile>", saved, True)
        Return File.ReadAllBytes(saved)
    End Function

    ''' <summary>A settings file as the card tool saves it: encrypted with the password as its key.</summary>
    Friend Shared Function UserFile(ByVal settings As Byte(), ByVal password As String) As Byte()
        ' The key is 32 bytes, with the UTF-8 password copied in from the start and the rest left
        ' zero; "file-pass" fills bytes 0 to 8, and a password over 32 bytes makes Array.Copy
        ' throw.
        Dim key(31) As Byte
        Dim passwordBytes As Byte() = Text.Encoding.UTF8.GetBytes(password)
        Array.Copy(passwordBytes, key, passwordBytes.Length)
        Dim crypter As New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter
        crypter.Encrypt_AES_CBC(settings, key)
        Dim data(crypter.EncryptDataSize - 1) As Byte
        crypter.EncryptDataGet(data)
        Return data
    End Function

    <Fact>
    Public Sub AConfigFileIsWrittenToTwoDevicesAndEachResultIsReported()
        Dim settings As Byte() = {10, 20, 30, 40, 50}
        Dim filePath As String = Path.Combine(m_Folder, "cards.bin")
        ' The file is encrypted under a password different from the admin password.
        File.WriteAllBytes(filePath, UserFile(settings, "file-pass"))

        Dim wizard As New CWizardControl(DeviceList(m_Devices), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        Dim reports As New List(Of String)
        ' Only end events are kept, recorded as the register name and status.
        AddHandler wizard.OnDeviceAccessEvent, Sub(info, isEnd, status, msg, msg2)
                                                   If isEnd Then reports.Add(info.RegisterName & ":" & status)
                                               End Sub
        Using driver As New WizardDriver With {.FilePath = filePath, .Password = "file-pass"}
            Assert.True(wizard.Execute(), String.Join(",", driver.Pages))
            Assert.Equal({"SelectConfigFilePanel", "SelectSourceDevicePanel", "WriteConfigDataResult"}, driver.Pages)
            ' the file dialog's filter, text and pattern in turn, shows the settings file
            Dim filter As String() = driver.Filters.Single().Split("|"c)
            ' The filter alternates text and pattern, so it must have an even number of parts, and
            ' the first pattern must match the file's name through Like.
            Assert.True(filter.Length Mod 2 = 0 AndAlso Path.GetFileName(filePath) Like filter(1), driver.Filters.Single())
        End Using

        ' Sorting makes the check independent of the order in which the devices report.
        Assert.Equal({"stand-in 0:0", "stand-in 1:0"}, reports.OrderBy(Function(r) r))
        For Each device As OpenApiDevice.DeviceServer In m_Devices
            Dim written As Byte() = Nothing
            ' The file was encrypted with "file-pass", yet what each device holds must decrypt
            ' under the admin password to the original bytes.
            Assert.True(New CCryptoController().DecryptoAndCheckMfpConfigFile(ReadConfigFile(device), ADMIN_PASSWORD, written))
            Assert.Equal(settings, written)
        Next
    End Sub

    <Fact>
    Public Sub ThePasswordAppliedToOthersLeavesADeviceWithASavedPasswordAsItWas()
        ' three devices: the first and the last without a saved password, the one between with one
        Dim third As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-certificates.xml"))
        third.Start(0)
        m_Devices.Add(third)
        Dim list As CDeviceManagementInfoCollection = DeviceList(m_Devices)
        ' Entries 0 and 2 lose their saved password, so the wizard has to ask for one.
        For Each info As CDeviceManagementInfo In {list(0), list(2)}
            info.AdminInfo.SavePassword = False
            info.AdminInfo.Password = ""
        Next
        Dim filePath As String = Path.Combine(m_Folder, "cards.bin")
        File.WriteAllBytes(filePath, UserFile({10, 20}, "file-pass"))
        Dim wizard As New CWizardControl(list, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        Using driver As New WizardDriver With {.FilePath = filePath, .Password = "file-pass", .AdminPassword = ADMIN_PASSWORD, .ApplyOther = True}
            Assert.True(wizard.Execute(), String.Join(",", driver.Pages))
        End Using
        ' Entry 1 keeps its own saved password, while entry 2 now holds the password that was
        ' applied to the others.
        Assert.True(list(1).AdminInfo.SavePassword AndAlso list(2).AdminInfo.Password = ADMIN_PASSWORD)
    End Sub

    <Fact>
    Public Sub CancelAsksOnceAndEndsTheWizard()
        Dim wizard As New CWizardControl(DeviceList(m_Devices), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        ' The driver cancels on the first page.
        Using driver As New WizardDriver With {.CancelOn = "SelectConfigFilePanel"}
            Assert.False(wizard.Execute())
            ' Cancel shows exactly one message box, the confirmation.
            Assert.Equal(1, driver.Messages.Count)
        End Using
    End Sub

End Class
