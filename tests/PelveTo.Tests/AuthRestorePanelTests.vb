' Checks two panels of the auth restore wizard, each handed a shared AuthRestoreSetting whose
' fields are read back afterwards. The start panel's radio buttons must update that setting and
' its warning text. The progress panel, hosted in a shown form, must finish a local-file restore
' on its own, raise OnNextEvent, mark success and write the named file.
Imports DRADEVIO.bt.psa.v3.Plugin.PelveTo.GUI.Main.AuthRestore
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV32

''' <summary>
''' The auth restore wizard's start and progress panels of plug-in 128 (PelveTo, V3.2 data).
''' </summary>
Public Class AuthRestorePanelTests

    <Fact>
    Public Sub StartPanelRadioButtonsSetTheReferLicenceChoiceAndItsWarning()
        Dim setting As New AuthRestoreSetting With {.Device = New CDevice}
        Using panel As New AuthRestoreStartPanel
            panel.AuthRestoreSetting = setting
            Dim description As Control = panel.Controls.Find("txtDescription", True)(0)
            ' Before any click the panel shows a non-empty warning for the choice it starts with.
            Assert.NotEqual("", description.Text)

            ' PerformClick goes through the button's own click handling, so the panel reacts as to
            ' a user's click.
            CType(panel.Controls.Find("rdoNotRestore", True)(0), RadioButton).PerformClick()

            Assert.False(setting.CanRestoreReferLicence)
            Assert.Equal("", description.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ProgressPanelRunsTheLocalRestoreAndWritesTheCache()
        ' A fresh GUID-named folder per run, deleted in the Finally below even when an assertion
        ' fails.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "PelveTo.Tests." & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim setting As New AuthRestoreSetting With {.Device = New CDevice, .LogFolderPath = folder, .DataFolderPath = folder, .CryptoKey = "0123456789abcdef"}
            setting.ManagementInfo = New CDeviceManagementInfo With {.IsLocalFileManagement = True, .LocalFileName = "local1.bin"}
            Dim moved As Boolean = False
            ' The panel sits in a shown form, with a live message loop; the test does nothing else
            ' to start the restore.
            Using form As New Form, panel As New AuthRestoreProgressPanel
                panel.AuthRestoreSetting = setting
                AddHandler panel.OnNextEvent, Sub() moved = True
                form.Controls.Add(panel)
                form.Show()
                ' Pumps messages for up to 30 seconds; on timeout moved stays False and the
                ' assertion below fails instead of hanging.
                Dim until As Date = Date.Now.AddSeconds(30)
                Do While Not moved AndAlso Date.Now < until
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
            End Using

            Assert.True(moved)
            Assert.True(setting.EndWithSuccess)
            ' LocalFileName is resolved against DataFolderPath, which here is the test folder.
            Assert.True(File.Exists(Path.Combine(folder, "local1.bin")))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
