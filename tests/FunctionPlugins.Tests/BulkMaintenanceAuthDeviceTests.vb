Imports Microsoft.Win32
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com

''' <summary>
''' The user wizard's card and finger registration (004's editor and its card-ID import) over two stand-ins that
''' authenticate their users with a FeliCa card reader (Sdk2Com.Tests' device-card.xml) or a finger-vein reader
''' (device-finger.xml): the card read through the card reader's stand-in (stubs/SecureICCardPlugin, registered as
''' its installer does), the finger through 095's dialog in the program's runtime folder.
''' </summary>
Partial Public Class BulkMaintenanceTests

    Private Const READER_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"

    Private Sub UseDevices(ByVal dataFile As String)
        For i As Integer = 0 To m_Devices.Count - 1
            m_Devices(i).Stop()
            m_Devices(i) = New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dataFile))
            m_Devices(i).Start(0)
        Next
    End Sub

    ''' <summary>Each user's data of the device's kind as the wizard reads it back.</summary>
    Private Function AuthData(ByVal device As OpenApiDevice.DeviceServer, ByVal kind As Func(Of Parameter.CUserAuthData, String)) As Dictionary(Of String, String)
        Dim read As New CGetAuthentication(m_Folder, CDevice.VLANCase.Non) With {.HostAddress = "127.0.0.1:" & device.Port, .RegisteredMfpName = "stand-in", .AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD}
        Assert.True(read.Execute())
        Return read.TargetDevice.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo)().ToDictionary(Function(u) u.AuthUserSetting.UserName, Function(u) kind(u.UserAuthData))
    End Function

    Private Function RunUserWizard(ByVal driver As WizardDriver) As String
        Dim wizard As New CUserMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        wizard.Execute()
        Return String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results)
    End Function

    ''' <summary>A FeliCa card on the reader (the file PSA_CARDREADER_CARD names), the reader installed as its installer does it.</summary>
    Private Sub WithCardReader(ByVal card As String, ByVal run As Action)
        Dim cardFile As String = Path.Combine(m_Folder, "card")
        File.WriteAllText(cardFile, card)
        Environment.SetEnvironmentVariable("PSA_CARDREADER_CARD", cardFile)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(READER_KEY)
            key.SetValue("AU201Ver210Path", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "SecureICCardPlugin", "Debug")))
        End Using
        Try
            run()
        Finally
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(READER_KEY)
                key.DeleteValue("AU201Ver210Path", False)
            End Using
            Environment.SetEnvironmentVariable("PSA_CARDREADER_CARD", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub ACardReadInTheUserEditorIsOnBothDevices()
        UseDevices("device-card.xml")
        WithCardReader("Felica 0123456789ABCDEF",
            Sub()
                Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .UserAuthButton = "btnRead_ICCard_Acs"}
                    Dim trace As String = RunUserWizard(driver)
                    For Each device As OpenApiDevice.DeviceServer In m_Devices
                        Assert.True(AuthData(device, Function(d) d.AuthDataFelica)("alice") = "0123456789ABCDEF", trace)
                    Next
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ACardIdTypedInTheUserEditorIsOnBothDevices()
        UseDevices("device-card.xml")
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .UserAuthButton = "btnInput_ICCard_Acs", .CardId = "FEDCBA9876543210"}
            Dim trace As String = RunUserWizard(driver)
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Assert.True(AuthData(device, Function(d) d.AuthDataFelica)("alice") = "FEDCBA9876543210", trace)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CardIdsImportedFromAFileAreWrittenToTheirUsers()
        UseDevices("device-card.xml")
        Dim cards As String = Path.Combine(m_Folder, "cards.csv")
        File.WriteAllLines(cards, {"alice,1111222233334444", "bob,5555666677778888"})
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .ImportCards = True, .FilePath = cards}
            Dim trace As String = RunUserWizard(driver)
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Dim ids As Dictionary(Of String, String) = AuthData(device, Function(d) d.AuthDataFelica)
                Assert.True(ids("alice") = "1111222233334444" AndAlso ids("bob") = "5555666677778888", trace)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A finger on the reader stand-in (the file PSA_JOUMON_FINGER names), enrolled in 095's dialog, which 004 loads from
    ''' the program's runtime folder beside the running executable (here the test runner's: the program's folder is
    ''' linked there, as the program's install holds it).
    ''' </summary>
    Private Sub WithFingerReader(ByVal run As Action(Of String))
        Dim finger As String = Path.Combine(m_Folder, "finger")
        Environment.SetEnvironmentVariable("PSA_JOUMON_FINGER", finger)
        Dim installed As String = Path.Combine(Windows.Forms.Application.StartupPath, "plugins", "PSDA")
        Dim runtime As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "DRADEVIObtpsdaCoreDeviceManager", "Debug", "plugins", "PSDA", "runtime"))
        Directory.CreateDirectory(installed)
        System.Diagnostics.Process.Start("ln", "-sfn """ & runtime & """ """ & Path.Combine(installed, "runtime") & """").WaitForExit()
        Try
            run(finger)
        Finally
            System.Diagnostics.Process.Start("rm", "-f """ & Path.Combine(installed, "runtime") & """").WaitForExit()
            For Each folder As String In {installed, Path.GetDirectoryName(installed)}
                If Directory.GetFileSystemEntries(folder).Length = 0 Then Directory.Delete(folder)
            Next
            Environment.SetEnvironmentVariable("PSA_JOUMON_FINGER", Nothing)
        End Try
    End Sub

    ''' <summary>The template each stand-in holds for the user.</summary>
    Private Function Templates(ByVal user As String) As String()
        Return m_Devices.Select(Function(device) AuthData(device, Function(d) d.AuthDataBio)(user)).ToArray()
    End Function

    <Fact>
    Public Sub AFingerEnrolledInTheUserEditorIsOnBothDevices()
        UseDevices("device-finger.xml")
        WithFingerReader(
            Sub(finger)
                File.WriteAllText(finger, "vein pattern of alice's index finger")
                Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .UserAuthButton = "btnBioRead101_Acs"}
                    Dim trace As String = RunUserWizard(driver)
                    Dim alice As String() = Templates("alice")
                    Assert.True(Not String.IsNullOrEmpty(alice(0)) AndAlso alice.Distinct().Count() = 1, trace)
                End Using
            End Sub)
    End Sub

    ''' <summary>A finger enrolled for alice is refused for bob in the same wizard (095's duplicate message); bob gets none.</summary>
    <Fact>
    Public Sub AFingerEnrolledForOneUserIsRefusedForAnotherInTheSameWizard()
        UseDevices("device-finger.xml")
        WithFingerReader(
            Sub(finger)
                File.WriteAllText(finger, "vein pattern of alice's index finger")
                Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .UserAuthButton = "btnBioRead101_Acs", .UserAuthUsers = 2}
                    Dim trace As String = RunUserWizard(driver)
                    Assert.True(driver.Messages.Contains("This finger is already registered.") AndAlso Not String.IsNullOrEmpty(Templates("alice")(0)) AndAlso Templates("bob").All(Function(t) String.IsNullOrEmpty(t)), trace)
                End Using
            End Sub)
    End Sub

    ''' <summary>A user who has a finger enrolls another in a later wizard: the new template replaces the old on both devices.</summary>
    <Fact>
    Public Sub AFingerEnrolledAgainReplacesTheUsersTemplate()
        UseDevices("device-finger.xml")
        WithFingerReader(
            Sub(finger)
                Dim before As String = ""
                Dim trace As String = ""
                For Each vein As String In {"vein pattern of alice's index finger", "vein pattern of alice's middle finger"}
                    File.WriteAllText(finger, vein)
                    Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .UserAuthButton = "btnBioRead101_Acs"}
                        before = Templates("alice")(0)
                        trace = RunUserWizard(driver)
                    End Using
                Next
                Dim alice As String() = Templates("alice")
                Assert.True(Not String.IsNullOrEmpty(before) AndAlso alice(0) <> before AndAlso alice.Distinct().Count() = 1, trace)
            End Sub)
    End Sub

    ''' <summary>The user editor's card-ID dialog refuses an ID of the right length that holds a space beside a hex digit.</summary>
    <Fact>
    Public Sub ACardIdWithASpaceIsRefusedInTheCardIdDialog()
        Using driver As New WizardDriver, dialog As New DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.editor.FCardIdInput With {.CardType = "Felica", .DispCardType = "Felica", .CardId = ""}
            dialog.Show()
            dialog.Controls.Find("txtCardId", True)(0).Text = "FEDCBA98765432 1"
            CType(dialog.Controls.Find("btnOK", True)(0), Windows.Forms.Button).PerformClick()
            Assert.True(dialog.DialogResult <> Windows.Forms.DialogResult.OK AndAlso driver.Messages.Count = 1, String.Join(" | ", driver.Messages))
        End Using
    End Sub

End Class
