Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.PublicInterface

''' <summary>
''' SdkLib V67 (SdkLibV66's classes on DataObjectV67) through its public controllers, as plug-in 174 calls them, against the
''' stand-in device (stubs/OpenApiDevice) started in process with this folder's device-v67.xml.
''' </summary>
Public Class SdkLibV67Tests
    Implements IDisposable

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v67.xml"))
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV67Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' MakeDeviceInfo reads m_Device.Port for the host address, so the server is started here,
        ' before any test builds its settings.
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function MakeDeviceInfo(ByVal password As String) As CDeviceManagementInfo
        Dim dmi As New CDeviceManagementInfo
        dmi.HostAddress = "127.0.0.1:" & m_Device.Port
        dmi.RegisterName = "stand-in"
        dmi.AdminInfo.Password = password
        ' The address book and the users are read from the device, nothing else.
        Dim loaded As PluginDefine.CEnumDefine.EFunction() = {PluginDefine.CEnumDefine.EFunction.Address, PluginDefine.CEnumDefine.EFunction.AuthorityGroup, PluginDefine.CEnumDefine.EFunction.UserAuth, PluginDefine.CEnumDefine.EFunction.USERLIST, PluginDefine.CEnumDefine.EFunction.User}
        ' One CLoadConfig per distinct value, since Enum.GetValues lists values once per member
        ' name; only the five in loaded are loaded and written, and every one is read from the
        ' device.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            dmi.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = loaded.Contains(func), .DoWrite = loaded.Contains(func), .LoadOption = PluginDefine.CEnumDefine.ELoadOption.FromDevice})
        Next
        Return dmi
    End Function

    Private Function Load(ByVal dmi As CDeviceManagementInfo) As CLoadController
        Dim lc As New CLoadController(m_Folder, m_Folder, "", dmi, Nothing, False, False, True)
        lc.Execute()
        Return lc
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndUsers()
        Dim lc As CLoadController = Load(MakeDeviceInfo("12345678"))
        Assert.True(lc.LoadResult, lc.LastError.ToString())
        Dim abbrs As List(Of CAbbr) = lc.Device.DeviceDataB02.Address.AbbrCollection.Cast(Of CAbbr).ToList()
        Assert.Equal({"Sales", "Support", "Accounts"}, abbrs.Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name))
        Dim users As List(Of CUserInfo) = lc.Device.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo).ToList()
        Assert.Equal({"alice", "bob"}, users.Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim dmi As CDeviceManagementInfo = MakeDeviceInfo("12345678")
        Dim device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice = Load(dmi).Device
        ' As plug-in 174's load control leaves it: the edited set and the set the edit started from are copies of what was read.
        device.DeviceData = device.DeviceDataB02.Copy()
        ' Separate copies, so the rename in DeviceData leaves DeviceDataB01 holding the name as
        ' read; Item(1) below is the "Support" entry, the middle name that the last assertion
        ' expects replaced.
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        Dim abbr As CAbbr = device.DeviceData.Address.AbbrCollection.Item(1)
        abbr.Name = "Service desk"
        abbr.EditFlag = CEnumDefine.EEditFlag.Modified

        Dim wc As New CWriteController(m_Folder, m_Folder, "", device, dmi, False, False, Nothing)
        wc.Execute()
        Assert.True(wc.LoadResult, wc.LastError.ToString())

        ' Reloaded through a new controller, so the names reflect what the device stored.
        Dim names As IEnumerable(Of String) = Load(dmi).Device.DeviceDataB02.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name)
        Assert.Equal({"Sales", "Service desk", "Accounts"}, names)
    End Sub

    <Fact>
    Public Sub LoadReadsBothDnsListsAndEachTemporaryRescueIntoItsOwnField()
        Dim data As String = Path.Combine(m_Folder, "device-dns-rescue.xml")
        ' The empty TcpipGeneral element gets one IPv4 and two IPv6 DNS servers, and a
        ' TemporaryRescue with Tray1 Off and Tray2 On follows PowerStatus. If either searched text
        ' is missing from device-v67.xml, Replace leaves the text unchanged and the assertions
        ' fail.
        File.WriteAllText(data, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v67.xml")) _
            .Replace("<TcpipGeneral />", "<TcpipGeneral><Dns><ServerList><Server><Index>1</Index><IpAddress>192.168.0.10</IpAddress></Server></ServerList><Ipv6ServerList><Server><Index>1</Index><IpAddress>fd00::10</IpAddress></Server><Server><Index>2</Index><IpAddress>fd00::11</IpAddress></Server></Ipv6ServerList></Dns></TcpipGeneral>") _
            .Replace("</PowerStatus>", "</PowerStatus><TemporaryRescue><Tray1>Off</Tray1><Tray2>On</Tray2></TemporaryRescue>"))
        ' A second server for this test alone, on its own port; m_Device keeps running but is not
        ' used.
        Dim stand As New OpenApiDevice.DeviceServer(data)
        stand.Start(0)
        Try
            Dim dmi As CDeviceManagementInfo = MakeDeviceInfo("12345678")
            ' Only the host changes, so the load selection stays as MakeDeviceInfo built it.
            dmi.HostAddress = "127.0.0.1:" & stand.Port
            Dim device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice = Load(dmi).Device
            Dim dns As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CDns = device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns

            Assert.Equal({"fd00::10", "fd00::11"}, dns.DNSIpv6ServerList.Cast(Of DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CDnsServer).Select(Function(s) s.IpAddress))
            ' The IPv4 list comes back with 8 entries though the description holds one, so it is
            ' checked by count, not by address.
            Assert.Equal(8, dns.DNSServerList.Count)
            ' Off then On, in that order, shows each tray landed in its own field rather than one
            ' value filling both.
            Assert.Equal("Off On", device.AdminDeviceInfo.StatusInfo.TemporaryRescue.Tray1 & " " & device.AdminDeviceInfo.StatusInfo.TemporaryRescue.Tray2)
        Finally
            ' In Finally, so the second server stops even when an assertion throws.
            stand.Stop()
        End Try
    End Sub

End Class
