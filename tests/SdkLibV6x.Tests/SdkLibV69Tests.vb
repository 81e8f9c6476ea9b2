' Runs the V6.9 SDK library's load, write and restore sequences against a StandInDevice built from
' device6x.xml, then checks the device data they leave behind. Loads go through Load, which builds
' and runs a CLoadController inside StandInDevice.OnUiThread and hands it back so the test can
' read LoadResult, LastError and Device. Writes pass the loaded device through LoadForEdit, flag
' the changed entry Modified and run Write. They then load again with fresh device info to read
' what the device now holds. Several tests make a variant XML file or a second StandInDevice in
' the instance's folder and dispose it with Using.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV69.PublicInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

''' <summary>SdkLibV69 (046): its load through CLoadController against the stand-in device.</summary>
Public Class SdkLibV69Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test gets its own device from
    ''' device6x.xml, and Dispose releases it after that test.
    ''' </summary>
    Private ReadOnly m_Device As New StandInDevice("device6x.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    ''' <summary>The device list's entry; the V6.9 load also asks it for its device-setting entry (not loaded here).</summary>
    Private Function DeviceInfo() As CDeviceManagementInfo
        ' The password 12345678 matches the AdminPassword element in device6x.xml, as the markup
        ' test's text replacement shows. The added DEVICE_SETTING entry has DoLoad set to False,
        ' so the entry the V6.9 load asks for is present but that setting is not read.
        Dim info As CDeviceManagementInfo = m_Device.DeviceInfo("12345678")
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.DEVICE_SETTING) With {.DoLoad = False})
        Return info
    End Function

    Private Function Load(ByVal info As CDeviceManagementInfo, Optional ByVal device As StandInDevice = Nothing) As CLoadController
        ' With no device given, the load reads m_Device's folder. Tests that build their own
        ' StandInDevice pass it so the controller works in that device's folder.
        Dim folder As String = If(device, m_Device).Folder
        Dim controller As CLoadController = Nothing
        ' controller is assigned inside the delegate and returned only after OnUiThread comes
        ' back, so this method relies on the delegate having run by then.
        StandInDevice.OnUiThread(Sub()
                                     controller = New CLoadController(folder, folder, "key", info, Nothing, False, False, True)
                                     controller.Execute()
                                 End Sub)
        Return controller
    End Function

    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        ' Empty and null names are dropped, so only filled address book slots appear, and the
        ' expected arrays list those in collection order.
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    Private Shared Function UserNames(ByVal data As Device.CDeviceData) As String()
        ' Unlike Names, nothing is filtered here, so every user in the collection appears, in
        ' collection order.
        Return data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName).ToArray()
    End Function

    ''' <summary>Loads the device and prepares it for editing as a device plug-in does: the edit and the state before it start from the device's data.</summary>
    Private Function LoadForEdit(ByVal info As CDeviceManagementInfo) As CDevice
        Dim device As CDevice = Load(info).Device
        ' Each field gets its own Copy call, so the edit and the baseline are separate objects;
        ' assigning one copy to both would make every edit show in the baseline too.
        device.DeviceData = device.DeviceDataB02.Copy()
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        Return device
    End Function

    Private Function Write(ByVal device As CDevice, ByVal info As CDeviceManagementInfo) As CWriteController
        Dim writer As CWriteController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     ' The write uses m_Device's folder and the same key as the
                                     ' load, so it only suits devices loaded from m_Device.
                                     writer = New CWriteController(m_Device.Folder, m_Device.Folder, "key", device, info, False, False, Nothing)
                                     writer.Execute()
                                 End Sub)
        Return writer
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndTheUsers()
        Dim controller As CLoadController = Load(DeviceInfo())

        ' LastError is the assertion message, so a failed load reports its error code.
        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(data))
        Assert.Equal({"alice", "bob"}, UserNames(data))
    End Sub

    <Fact>
    Public Sub LoadGivesEachUserTsiEntryAndCopyProgramItsOwnValues()
        Dim controller As CLoadController = Load(DeviceInfo())

        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Dim users As Device.UserAuth.CUserInfo() = data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().ToArray()
        ' Each user keeps its own counters: the first has none, and the second has one entry whose
        ' Count is the string 42.
        Assert.Equal(0, users(0).AuthCounter.TotalCounterList.Count)
        Assert.Equal("42", users(1).AuthCounter.TotalCounterList(0).Count)
        ' Each copy-program entry is joined as key number and lock state, so the expected array
        ' checks both values and their order.
        Assert.Equal({"1 On", "2 Off"}, data.DeviceAdminSetting.PermanentSetting.OperationLevel.ProtectCopyProgramList.Cast(Of Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram)().Select(Function(p) p.KeyNo & " " & p.Lock).ToArray())
        Assert.Equal({"", "Box"}, data.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Cast(Of Device.AdminSetting.Permanent.Parameter.CTsiSetting)().Select(Function(t) t.Destination).ToArray())
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim info As CDeviceManagementInfo = DeviceInfo()
        Dim device As CDevice = LoadForEdit(info)
        Dim entry As Device.Address.CAbbr = device.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        entry.EditFlag = EditFlag.Modified

        Dim writer As CWriteController = Write(device, info)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' A fresh DeviceInfo and a second load read the address book back from the device, so the
        ' check sees what the write stored, not the edited object. The renamed entry keeps its
        ' place between the other two.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load(DeviceInfo()).Device.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub WriteRenamesAUserWhosePasswordIsNotSet()
        Dim info As CDeviceManagementInfo = DeviceInfo()
        Dim device As CDevice = LoadForEdit(info)
        Dim user As Device.UserAuth.CUserInfo = device.DeviceData.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().First(Function(u) u.AuthUserSetting.UserName = "bob")
        user.AuthUserSetting.UserName = "robert"
        ' The password is cleared, so the write has to rename a user whose password is not set.
        user.AuthUserSetting.Password = Nothing
        user.EditFlag = EditFlag.Modified

        Dim writer As CWriteController = Write(device, info)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        Assert.Equal({"alice", "robert"}, UserNames(Load(DeviceInfo()).Device.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub LoadLogsInWithAnAdminPasswordHoldingXmlMarkup()
        Dim data As String = Path.Combine(m_Device.Folder, "device-markup.xml")
        ' The admin password in the copied XML is written with entity escapes, which an XML reader
        ' turns into a&b<c, the password the next line gives. The load only succeeds if that text,
        ' with its & and <, reaches the device's login check intact.
        File.WriteAllText(data, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device6x.xml")).Replace("<AdminPassword>12345678<", "<AdminPassword>a&amp;b&lt;c<"))
        Using device As New StandInDevice(data)
            Dim info As CDeviceManagementInfo = device.DeviceInfo("a&b<c")
            info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.DEVICE_SETTING) With {.DoLoad = False})
            Dim controller As CLoadController = Load(info, device)
            Assert.True(controller.LoadResult, controller.LastError.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub LocalAuthRestoreWithoutItsCountersClearsThemOnTheRestoredUsers()
        ' As the restore wizard runs it on a device managed from its local file.
        Dim device As New CDevice
        ' The local restore gets only a new CDevice with device authentication and one blank user;
        ' no device is loaded first.
        device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Device"
        device.DeviceData.Authentication.UserCollection.Add(New Device.UserAuth.CUserInfo)
        Dim restore As New DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence.CAuthRestoreWriteLocal(device, m_Device.Folder, m_Device.Folder, "key", False, False, False, False)
        ' Execute is passed as a delegate, so it runs inside OnUiThread like the controllers do.
        StandInDevice.OnUiThread(AddressOf restore.Execute)

        Assert.True(restore.ExecuteResult)
        ' Single also checks that the restore leaves exactly the one user it was given.
        Assert.True(restore.Device.DeviceData.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Single().IsExecuteCounterClear)
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' WithTracksOn builds a variant of device6x.xml under the V69 label in this test's folder.
        ' The extra StandInDevice over it is disposed by Using.
        Using device As New StandInDevice(StandInDevice.WithTracksOn("device6x.xml", "V69", m_Device.Folder))
            Dim info As CDeviceManagementInfo = device.DeviceInfo("12345678")
            info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.DEVICE_SETTING) With {.DoLoad = False})
            Dim controller As CLoadController = Load(info, device)

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ReadingTheUnsetIeee8021xSwitchLeavesTheNetworkSettingUnmodified()
        ' As a device plug-in holds a device whose network settings were not loaded: the edit and the state before it.
        Dim device As New CDevice
        ' The baseline is copied before anything is read, so it holds the network setting
        ' untouched.
        device.DeviceDataB01 = device.DeviceData.Copy()

        ' The switch is read first and Equals runs afterwards. If reading IsEnable filled in the
        ' setting, DeviceData would no longer match the baseline copied before the read.
        Assert.False(device.DeviceData.DeviceAdminSetting.NetworkSetting.Ieee8021x.IsEnable)
        Assert.True(device.DeviceData.DeviceAdminSetting.NetworkSetting.Equals(device.DeviceDataB01.DeviceAdminSetting.NetworkSetting))
    End Sub

    <Fact>
    Public Sub CardConfigCodesFillADiscriminationCodeListThatIsNotSet()
        Dim target As New Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting
        ' The list starts as Nothing, so the method under test has to create it.
        target.Ssfc.DiscriminationCodeList = Nothing
        Dim config As New Dictionary(Of String, String) From {{"CODE01", "A1"}, {"CODE10", "B9"}}
        ' CMessageUtility is found by name in the assembly that holds CLoadController. Invoke with
        ' Nothing as the target calls the method as a shared method.
        GetType(CLoadController).Assembly.GetType("DRADEVIO.bt.psa.v4.Utility.CMessageUtility").GetMethod("SetConfigToCardAuthAttributeSetting").Invoke(Nothing, {config, target})

        ' Two codes yield a list of ten entries. CODE01 lands at index 0 and CODE10 at index 9, so
        ' the code number less one gives the index.
        Assert.Equal(10, target.Ssfc.DiscriminationCodeList.Count)
        Assert.Equal("A1 B9", target.Ssfc.DiscriminationCodeList(0).DiscriminationCode & " " & target.Ssfc.DiscriminationCodeList(9).DiscriminationCode)
    End Sub

    <Fact>
    Public Sub LoadReadsTheIpv6DnsServersAndEachTemporaryRescueIntoItsOwnField()
        ' WithDnsAndRescue writes a variant file, holding IPv6 DNS servers and temporary rescue
        ' states, into this test's folder.
        Using device As New StandInDevice(StandInDevice.WithDnsAndRescue("device6x.xml", m_Device.Folder))
            Dim info As CDeviceManagementInfo = device.DeviceInfo("12345678")
            info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.DEVICE_SETTING) With {.DoLoad = False})
            Dim loaded As CDevice = Load(info, device).Device

            Assert.Equal({"fd00::10", "fd00::11"}, loaded.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.DNSIpv6ServerList.Cast(Of Device.AdminSetting.Network.Parameter.CDnsServer)().Select(Function(s) s.IpAddress).ToArray())
            ' Tray1 and Tray2 are joined, so the check shows that each tray got its own value: Off
            ' for the first, On for the second.
            Assert.Equal("Off On", loaded.AdminDeviceInfo.StatusInfo.TemporaryRescue.Tray1 & " " & loaded.AdminDeviceInfo.StatusInfo.TemporaryRescue.Tray2)
        End Using
    End Sub

    <Fact>
    Public Sub AuthRestoreOnAFullAuditLogEndsWithAnErrorCode()
        Dim data As String = Path.Combine(m_Device.Folder, "device-log-full.xml")
        ' In this copy, only the AuditLog element's text changes, from Normal to Full.
        File.WriteAllText(data, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device6x.xml")).Replace("<AuditLog>Normal<", "<AuditLog>Full<"))
        Using device As New StandInDevice(data)
            Dim info As CDeviceManagementInfo = device.DeviceInfo("12345678")
            info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.DEVICE_SETTING) With {.DoLoad = False})
            Dim target As CDevice = Load(info, device).Device
            ' The device is prepared as LoadForEdit does it. LoadForEdit always loads from
            ' m_Device, so its steps are repeated here for this device's folder.
            target.DeviceData = target.DeviceDataB02.Copy()
            target.DeviceDataB01 = target.DeviceDataB02.Copy()
            Dim restore As New DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence.CAuthRestoreWriteSequence(target, device.Folder, device.Folder, "key", False, False, False, False)
            ' The restore takes its device info from this property and its Parent from OverParent;
            ' both are set before Execute runs.
            restore.DeviceManagementInfo = info
            StandInDevice.OverParent(Sub(parent)
                                         restore.Parent = parent
                                         restore.Execute()
                                     End Sub)

            Assert.False(restore.ExecuteResult)
            ' The full audit log ends the restore with ExecuteResult False and USER_CANCEL as its
            ' error.
            Assert.Equal(DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL, restore.LastErrorInfo)
        End Using
    End Sub

End Class
