' Runs plug-in 004's user, track and address-book maintenance wizards against device servers
' started from device-maintenance.xml, then reads each device back through CGetAuthentication or
' CGetAddress to check what the wizard wrote or showed. The constructor fills a fresh temporary
' data folder with the shipped definition files and starts two servers; Dispose stops every server
' then held in m_Devices and deletes the folder. DeviceList builds the host's device list for
' every wizard, and each test sets a WizardDriver's answers before Execute. Failure messages join
' the driver's pages, messages and results so a failed run shows how far the wizard got.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.abbr
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.track
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com

''' <summary>
''' Plug-in 004's wizards as the host's Functions menu runs them (the wizard over the device
''' list, answered by WizardDriver), against two stand-in devices (stubs/OpenApiDevice) holding
''' users and tracks (Sdk2Com.Tests' device-maintenance.xml).
''' </summary>
Public Class BulkMaintenanceTests
    Implements IDisposable

    ''' <summary>
    ''' The servers the wizards target, in device-list order; tests replace entries or append a
    ''' third, so Dispose stops whatever the list holds at the end, and a replaced server has to be
    ''' stopped by the test itself.
    ''' </summary>
    Private ReadOnly m_Devices As New List(Of OpenApiDevice.DeviceServer)
    ''' <summary>
    ''' A new folder name per test class instance; the "N" format gives 32 hex digits with no
    ''' hyphens, so runs never share data or settings files.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "FunctionPluginsTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Process-wide, so the per-user data folder resolves inside m_Folder for this test;
        ' another instance's constructor sets it again to its own folder.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", m_Folder)
        ' The definitions the plug-in ships, in the user's data folder as the program installs them.
        Dim definitions As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata", "Data", "Define")
        For Each source As String In Directory.GetFiles(definitions, "*", SearchOption.AllDirectories)
            ' The relative part is cut off after the definitions root and its separator, e.g. root
            ' ".../Define" and file ".../Define/a/b.xml" give "a/b.xml", rebuilt under the company
            ' and product folders.
            Dim target As String = Path.Combine(m_Folder, "SYVOZA JALNEVO", "PSDA", "Systemdata", "Data", "Define", source.Substring(definitions.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            ' Without an overwrite flag File.Copy throws if the target exists, which cannot happen
            ' in the freshly named folder.
            File.Copy(source, target)
        Next
        ' Two servers over the same data file, so each starts with identical users, tracks and
        ' address book; their real ports are read from Port whenever an address is built.
        For i As Integer = 1 To 2
            Dim device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-maintenance.xml"))
            device.Start(0)
            m_Devices.Add(device)
        Next
    End Sub

    ''' <summary>
    ''' Servers are stopped before the folder is deleted, because servers started from copied files
    ''' in m_Folder read them from there.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each device As OpenApiDevice.DeviceServer In m_Devices
            device.Stop()
        Next
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The device list as the host hands it over, with the functions the wizards offer.</summary>
    Private Function DeviceList() As CDeviceManagementInfoCollection
        ' Starts from the list the bulk-config tests build for the same servers, with address and
        ' admin password filled in.
        Dim list As CDeviceManagementInfoCollection = BulkConfigFileSettingTests.DeviceList(m_Devices)
        For Each info As CDeviceManagementInfo In list
            ' Each of these functions is marked operable but not preloaded, so the wizard itself
            ' decides what to read from the device.
            For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.UserAuth, CEnumDefine.EFunction.AccessCheck, CEnumDefine.EFunction._2_23_AuthLocalUser, CEnumDefine.EFunction.Fax, CEnumDefine.EFunction.HostAddress}
                info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = False, .CanOperate = True})
            Next
            ' Devices not shown on the list would not be offered by the wizards' device pages.
            info.ShowOnList = True
        Next
        Return list
    End Function

    ''' <summary>
    ''' Reads the device's users independently of the wizard; the Assert fails the test at once if
    ''' the read itself fails, before any name comparison.
    ''' </summary>
    Private Function Users(ByVal device As OpenApiDevice.DeviceServer) As IEnumerable(Of String)
        Dim read As New CGetAuthentication(m_Folder, CDevice.VLANCase.Non) With {.HostAddress = "127.0.0.1:" & device.Port, .RegisteredMfpName = "stand-in", .AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD}
        Assert.True(read.Execute())
        Return read.TargetDevice.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName)
    End Function

    Private Function Abbrs(ByVal device As OpenApiDevice.DeviceServer) As IEnumerable(Of String)
        Dim read As New CGetAddress(m_Folder, CDevice.VLANCase.Non) With {.HostAddress = "127.0.0.1:" & device.Port, .RegisteredMfpName = "stand-in", .AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD}
        Assert.True(read.Execute())
        Return read.TargetDevice.DeviceDataB02.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name & " " & a.SendConfiguration.AddressInfo.EmailMode.ToInfo)
    End Function

    <Fact>
    Public Sub AUserAddedInTheUserWizardIsOnBothDevicesAfterTheWrite()
        ' the stand-ins' audit log is nearly full: the option lets the write go on
        Dim wizard As New CUserMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        ' NewUser makes the driver add a user named carol in the editor before the write.
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .NewUser = "carol"}
            ' The result of Execute is not checked; the test judges only by what each device holds
            ' afterwards.
            wizard.Execute()
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Assert.True(Users(device).Contains("carol"), String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AUserChangedInTheUserWizardIsChangedOnBothDevices()
        Dim wizard As New CUserMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        ' NewName renames the user the driver picks; the assertion expects alice to be that user
        ' and to be gone afterwards.
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .NewName = "alicia"}
            wizard.Execute()
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Dim names As IEnumerable(Of String) = Users(device)
                Assert.True(names.Contains("alicia") AndAlso Not names.Contains("alice"), String.Join(",", names) & " | " & String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Same read as Users, returning track names instead.
    ''' </summary>
    Private Function Tracks(ByVal device As OpenApiDevice.DeviceServer) As IEnumerable(Of String)
        Dim read As New CGetAuthentication(m_Folder, CDevice.VLANCase.Non) With {.HostAddress = "127.0.0.1:" & device.Port, .RegisteredMfpName = "stand-in", .AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD}
        Assert.True(read.Execute())
        Return read.TargetDevice.DeviceDataB02.Authentication.TrackCollection.Cast(Of CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName)
    End Function

    <Fact>
    Public Sub ATrackChangedInTheTrackWizardIsChangedOnTheDevice()
        Dim wizard As New CTrackMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        ' TrackName picks the existing track Office and NewTrackName gives its new name.
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .TrackName = "Office", .NewTrackName = "Studio"}
            wizard.Execute()
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Dim names As IEnumerable(Of String) = Tracks(device)
                Assert.True(names.Contains("Studio") AndAlso Not names.Contains("Office"), String.Join(",", names) & " | " & String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ATrackAppendedInTheTrackWizardIsOnBothDevices()
        Dim wizard As New CTrackMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        ' With no TrackName set the driver appends a new track rather than changing one.
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .NewTrackName = "Archive"}
            wizard.Execute()
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Assert.True(Tracks(device).Contains("Archive"), String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AnAddressBookEntryRenamedInTheWizardIsRenamedOnBothDevicesWithItsAddress()
        Dim wizard As New CAbbrMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .NewName = "Accounts EU"}
            wizard.Execute()
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                ' SequenceEqual also checks order, so the renamed entry must keep its third place
                ' and its address on both devices.
                Assert.True({"Sales sales@example.com", "Support support@example.com", "Accounts EU accounts@example.com"}.SequenceEqual(Abbrs(device)), String.Join(",", Abbrs(device)) & " | " & String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WizardsRunOneAfterAnotherInOneSessionEachListTheDevices()
        ' As the program hands devices over: with their model's system OID (so that the wizards ask each
        ' device's network before they list it) and no administrator password.
        For Each wizardType As Type In {GetType(CUserMaintenanceWizard), GetType(CAbbrMaintenanceWizard)}
            Dim list As CDeviceManagementInfoCollection = DeviceList()
            For Each info As CDeviceManagementInfo In list
                info.SysObjectId = "1.3.6.1.4.1.18334.1.1.1.2.1.32.1.2"
                info.AdminInfo.Password = ""
            Next
            ' The wizard is held as Object, so Execute is called late-bound and any of the wizard
            ' types can be created with the same constructor arguments.
            Dim wizard As Object = Activator.CreateInstance(wizardType, list, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
            ' The page reached once device data has been loaded; reaching it proves the wizard
            ' listed the devices.
            Dim loadPage As String = If(wizardType Is GetType(CUserMaintenanceWizard), "LoadUserDataResult", "LoadAbbrDataResult")
            ' CancelOn stops the wizard on that page, so nothing is written and the next wizard
            ' type runs in the same session.
            Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .CancelOn = loadPage}
                wizard.Execute()
                Assert.True(driver.Pages.Contains(loadPage), wizardType.Name & ": " & String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ADeviceWithoutAnAddressBookShowsNoSuccessOnEitherNetworkRow()
        ' devices that use their VLAN network (one access reads both networks) but keep no address book
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-maintenance.xml"))
        ' Turns off address-book support in the copied data while keeping everything else from
        ' device-maintenance.xml.
        data.SelectSingleNode("//AbbrConfiguration//Support").InnerText = "false"
        data.Save(Path.Combine(m_Folder, "device-without-abbr.xml"))
        ' Both servers are replaced so neither device in the list keeps an address book.
        For i As Integer = 0 To 1
            m_Devices(i).Stop()
            m_Devices(i) = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device-without-abbr.xml"))
            m_Devices(i).Start(0)
        Next
        Dim list As CDeviceManagementInfoCollection = DeviceList()
        For Each info As CDeviceManagementInfo In list
            info.SysObjectId = "1.3.6.1.4.1.18334.1.1.1.2.1.32.1.2"
        Next
        Dim wizard As New CAbbrMaintenanceWizard(list, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .CancelOn = "LoadAbbrDataResult"}
            wizard.Execute()
            Dim notSupported As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Status_NotSupport_Address")
            ' Two devices, each with a row per network, give four rows that must all read the
            ' not-supported status; a success on any row would lower the count.
            Assert.True(driver.Results.Where(Function(row) row = notSupported).Count() = 4, String.Join(",", driver.Results) & " | " & String.Join(",", driver.Pages))
        End Using
    End Sub

    <Fact>
    Public Sub ASearchFromNoHighlightedRowThatFindsNothingDoesNotOfferToSearchAgain()
        ' with no row highlighted the search has already covered every row
        For Each wizardPage As Tuple(Of Type, String) In {Tuple.Create(GetType(CTrackMaintenanceWizard), "SelectTargetTrack"), Tuple.Create(GetType(CUserMaintenanceWizard), "SelectTargetUser"), Tuple.Create(GetType(CAbbrMaintenanceWizard), "SelectTargetAbbr")}
            ' Each pair names the wizard type and the page where it lists targets for a search.
            Dim wizardType As Type = wizardPage.Item1, page As String = wizardPage.Item2
            Dim wizard As Object = Activator.CreateInstance(wizardType, DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
            ' "nowhere" matches no row, and the wizard is cancelled on the target page once the
            ' search has run.
            Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .Search = "nowhere", .CancelOn = page}
                wizard.Execute()
                ' The wizard must reach the page and must not offer to search again from the
                ' beginning.
                Assert.True(driver.Pages.Contains(page) AndAlso Not driver.Messages.Any(Function(m) m.Contains("from the beginning")), wizardType.Name & ": " & String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ATrackSyncedInTheTrackWizardIsWrittenToTheDeviceThatLacksIt()
        ' the second stand-in without the track Lab
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-maintenance.xml"))
        ' Only the copy for the second server loses the track Lab; the first keeps the original
        ' file.
        Dim lab As Xml.XmlNode = data.SelectSingleNode("//Track[TrackName='Lab']")
        lab.ParentNode.RemoveChild(lab)
        data.Save(Path.Combine(m_Folder, "device-without-lab.xml"))
        m_Devices(1).Stop()
        m_Devices(1) = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "device-without-lab.xml"))
        m_Devices(1).Start(0)
        Dim wizard As New CTrackMaintenanceWizard(DeviceList(), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
        ' Picking Lab with the same name and TrackSync set asks the wizard to write the track to
        ' devices that lack it.
        Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .TrackName = "Lab", .NewTrackName = "Lab", .TrackSync = True}
            wizard.Execute()
            For Each device As OpenApiDevice.DeviceServer In m_Devices
                Assert.True(Tracks(device).Contains("Lab"), String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages) & " | " & String.Join(",", driver.Results))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ThePasswordAppliedToOthersLeavesADeviceWithASavedPasswordAsItWas()
        ' three devices: the first and the last without a saved password, the one between with one
        Dim third As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-maintenance.xml"))
        third.Start(0)
        ' Adding the third server to m_Devices puts it in every DeviceList and lets Dispose stop
        ' it.
        m_Devices.Add(third)
        For Each wizardPage As Tuple(Of Type, String) In {Tuple.Create(GetType(CTrackMaintenanceWizard), "LoadTrackDataResult"), Tuple.Create(GetType(CUserMaintenanceWizard), "LoadUserDataResult"), Tuple.Create(GetType(CAbbrMaintenanceWizard), "LoadAbbrDataResult")}
            Dim list As CDeviceManagementInfoCollection = DeviceList()
            ' Devices 0 and 2 lose their saved password; device 1 keeps it, so applying the typed
            ' password to others must leave device 1 unchanged.
            For Each info As CDeviceManagementInfo In {list(0), list(2)}
                info.AdminInfo.SavePassword = False
                info.AdminInfo.Password = ""
            Next
            Dim wizard As Object = Activator.CreateInstance(wizardPage.Item1, list, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption With {.BulkFunctionLogNearFullGoNext = True})
            Using driver As New WizardDriver With {.AdminPassword = BulkConfigFileSettingTests.ADMIN_PASSWORD, .ApplyOther = True, .CancelOn = wizardPage.Item2}
                wizard.Execute()
                ' Read late-bound after the run, this is the list the wizard worked on, carrying
                ' any password applied to it.
                Dim devices As CDeviceManagementInfoCollection = wizard.DeviceManagementInfoCollection
                ' Device 1 must still save its own password and device 2 must have received the
                ' one typed for device 0.
                Assert.True(driver.Pages.Contains(wizardPage.Item2) AndAlso devices(1).AdminInfo.SavePassword AndAlso devices(2).AdminInfo.Password = BulkConfigFileSettingTests.ADMIN_PASSWORD, wizardPage.Item1.Name & ": " & String.Join(",", driver.Pages) & " | " & String.Join(" | ", driver.Messages))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub AnOlderUserTemplateIsConvertedWithTheOptionsOfTheUsersOptionFile()
        ' the program's option file in the user's data folder: a permitted function converts to colour
        Dim optionFile As String = Path.Combine(m_Folder, "DRADEVIO", "PSDA", "Systemdata", "AppOption.xml")
        Directory.CreateDirectory(Path.GetDirectoryName(optionFile))
        ' Only one option is set, so the conversion outcome depends on
        ' BulkFunctionConvertTrueIsColor alone.
        File.WriteAllText(optionFile, "<CAppOption><BulkFunctionConvertTrueIsColor>true</BulkFunctionConvertTrueIsColor></CAppOption>")
        ' a template file that holds the older user list alone
        Dim templateFile As String = Path.Combine(m_Folder, "Template.xml")
        ' The template is built with only the older user list filled in, with print permitted, so
        ' loading it has to convert that entry.
        Dim older As Template.CTemplate = Template.CTemplate.CreateInstance(templateFile)
        Dim user As New Template.CUserSettingTemplate With {.IsDefault = True}
        user.Template.AuthUserSetting.FunctionLimit.IsEnablePrint = True
        older.UserTemplateList.Add(user)
        older.Save()
        Using form As New DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.editor.FSelectTemplate With {.TemplateFileName = templateFile}
            ' Loading through the select-template form converts the older list and saves the file,
            ' which the assertion below reads back fresh.
            form.loadTemplate()
        End Using
        ' With the colour option on, the older print permission converts to "All" in the newer
        ' list's entry.
        Assert.Equal("All", Template.CTemplate.CreateInstance(templateFile).UserTemplateListV50(0).Template.AuthUserSetting.FunctionLimit.EnablePrint2)
    End Sub

    <Fact>
    Public Sub TheCustomPatternBoxesEnableAndDisableTheirPatternLists()
        Using editor As New DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.editor.FUserEdit
            Dim copyBox = CType(editor.Controls.Find("chkCopyCustomPatternEnable", True)(0), Windows.Forms.CheckBox)
            Dim scanBox = CType(editor.Controls.Find("chkScanCustomPatternEnable", True)(0), Windows.Forms.CheckBox)
            Dim copyList = editor.Controls.Find("cmbCopyCustomPattern", True)(0)
            Dim scanList = editor.Controls.Find("cmbScanCustomPattern", True)(0)
            ' Both boxes are checked first so each later step shows that one box changes only its
            ' own pattern list.
            copyBox.Checked = True
            scanBox.Checked = True
            Assert.True(copyList.Enabled AndAlso scanList.Enabled)
            copyBox.Checked = False
            Assert.False(copyList.Enabled)
            Assert.True(scanList.Enabled)
            scanBox.Checked = False
            Assert.False(scanList.Enabled)
        End Using
    End Sub

End Class
