' Runs the bulk root-certificate wizard (CWizardControl) end to end against a local
' OpenApiDevice.DeviceServer, then checks the outcome by reading the device again. xUnit builds a
' new instance for each Fact, so every test gets its own server and temporary folder, and Dispose
' removes both. Each test creates a WizardDriver before calling Execute, because the driver's
' timer answers the wizard's dialogs from inside the modal loop. Each device check goes through
' Certificates with a fresh CGetRootCertificateSetting, so nothing already held by the wizard's
' device objects is reused.
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com

''' <summary>
''' Plug-in 141 as the host's Functions menu runs it: its CWizardControl over the device list, the
''' wizard answered by WizardDriver, against a stand-in device (stubs/OpenApiDevice).
''' </summary>
Public Class BulkRootCertificateSettingTests
    Implements IDisposable

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-certificates.xml"))
    ''' <summary>
    ''' The GUID in "N" format is 32 hex digits with no hyphens, which gives each instance a
    ''' separate folder for AppGuiSetting.xml and the read sequence.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "FunctionPluginsTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Points per-user data at m_Folder, so whatever the code writes there is removed along
        ' with the folder in Dispose.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", m_Folder)
        Directory.CreateDirectory(m_Folder)
        ' Certificates builds its address from m_Device.Port, so the port passed here is not
        ' assumed anywhere else.
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        ' Recursive, because the wizard and the read sequence leave files in the folder.
        Directory.Delete(m_Folder, True)
    End Sub

    <Fact>
    Public Sub AnAddedRootCertificateIsOnTheDeviceAtTheNextRead()
        Dim devices = BulkConfigFileSettingTests.DeviceList({m_Device})
        ' the host hands no administrator password: the wizard asks it
        devices(0).AdminInfo.Password = ""
        devices(0).AdminInfo.SavePassword = False
        devices(0).LoadConfigList.Add(New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.RootCertificateExport))
        Dim wizard As New CWizardControl(devices, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        ' The Using block disposes the driver right after Execute, which stops its timer and
        ' removes its ThreadException handler.
        Using driver As New WizardDriver With {.FilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "test-root.cer"), .AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD}
            ' On failure, the message lists the pages the driver saw and then the messages, so a
            ' run that ended early can be traced.
            Assert.True(wizard.Execute(), String.Join(",", driver.Pages) & String.Join(",", driver.Messages))
        End Using

        ' Reads back with the password now in AdminInfo, which relies on the wizard having stored
        ' the AdminPassword that was typed into its dialog.
        Assert.Contains("Test Root", Certificates(devices(0).AdminInfo.Password))
    End Sub

    ''' <summary>The subjects of the certificates the device holds, as read back from it.</summary>
    Private Function Certificates(ByVal password As String) As IEnumerable(Of String)
        Dim read As New Sequence.CGetRootCertificateSetting(New BackgroundWorker, m_Folder) With {.HostAddress = "127.0.0.1:" & m_Device.Port, .AdminPassword = password, .TargetDevice = New CDevice}
        Assert.True(read.Execute())
        ' Cast is needed because ExternalCertificateInfoList is read as untyped items; the result
        ' is the subjects' common names.
        Return read.TargetDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Cast(Of CExternalCertificateInfo)().Select(Function(c) c.ExternalCertificateDetails.Subject.CommonName)
    End Function

    <Fact>
    Public Sub ACertificateReadFromTheDeviceIsDeletedThroughTheWizard()
        Dim devices = BulkConfigFileSettingTests.DeviceList({m_Device})
        devices(0).LoadConfigList.Add(New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.RootCertificateExport))
        Dim wizard As New CWizardControl(devices, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        ' The driver selects every row that has a cell reading "Factory Root" and clicks the
        ' page's Delete button.
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .DeleteRow = "Factory Root"}
            Assert.True(wizard.Execute(), String.Join(",", driver.Pages) & String.Join(",", driver.Messages))
        End Using
        ' This test keeps the list's own password, so the read uses ADMIN_PASSWORD directly.
        Assert.DoesNotContain("Factory Root", Certificates(BulkConfigFileSettingTests.ADMIN_PASSWORD))
    End Sub

    <Fact>
    Public Sub CancelAsksOnceAndEndsTheWizard()
        Dim wizard As New CWizardControl(BulkConfigFileSettingTests.DeviceList({m_Device}), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        Using driver As New WizardDriver With {.CancelOn = "SelectSourceDevicePanel"}
            Assert.False(wizard.Execute())
            ' Only the cancel confirmation should appear; a count of two would mean Cancel was
            ' asked twice.
            Assert.Equal(1, driver.Messages.Count)
        End Using
    End Sub

End Class
