' Runs the V7.4 SDK library against a StandInDevice from device-v74.xml. It covers a load, a write
' of a renamed address book entry and a load with account tracks on, each through a controller run
' inside StandInDevice.OnUiThread. Two more tests call library code directly. One checks the user
' list built for a write from a device's edited and stored users; the other checks the TCP/IP
' message built, through reflection, from an edited and an unedited network setting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.SdkLibV74.PublicInterface

''' <summary>SdkLibV74 (134): a load and a write against the stand-in device reporting OpenAPI 7.4 (device-v74.xml).</summary>
Public Class SdkLibV74Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own device from
    ''' device-v74.xml.
    ''' </summary>
    Private ReadOnly m_Device As New StandInDevice("device-v74.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        ' Empty and null names are dropped, so only filled address book slots are compared, in
        ' order.
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    Private Function Load(ByVal info As CDeviceManagementInfo) As CLoadController
        Dim controller As CLoadController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     ' controller is set inside the delegate and returned after
                                     ' OnUiThread comes back, so callers rely on the delegate
                                     ' having run by then.
                                     controller = New CLoadController(m_Device.Folder, m_Device.Folder, "key", info, Nothing, False, False, True)
                                     controller.Execute()
                                 End Sub)
        Return controller
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndTheUsers()
        Dim controller As CLoadController = Load(m_Device.DeviceInfo("12345678"))

        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(data))
        Assert.Equal({"alice", "bob"}, data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName).ToArray())
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim info As CDeviceManagementInfo = m_Device.DeviceInfo("12345678")
        Dim target As CDevice = Load(info).Device
        ' As the plug-in prepares a loaded device for editing: the edit and the state before it start from the device's data.
        target.DeviceData = target.DeviceDataB02.Copy()
        ' Separate Copy calls keep the edit and the baseline as distinct objects.
        target.DeviceDataB01 = target.DeviceDataB02.Copy()
        Dim entry As Device.Address.CAbbr = target.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        entry.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
        Dim writer As CWriteController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     writer = New CWriteController(m_Device.Folder, m_Device.Folder, "key", target, info, False, False, Nothing)
                                     writer.Execute()
                                 End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' A second load with fresh device info reads back what the write stored on the device.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load(m_Device.DeviceInfo("12345678")).Device.DeviceDataB02))
    End Sub

    ''' <summary>A user as the edit screens leave it: an edited entry with its number on the device.</summary>
    Private Shared Function EditedUser(ByVal authNo As String, ByVal card As String) As Device.UserAuth.CUserInfo
        Dim user As New Device.UserAuth.CUserInfo
        user.AuthUserSetting.AuthNo = authNo
        user.AuthUserSetting.CardAuthData = card
        ' Each user built here is flagged Modified and carries the given AuthNo and card data.
        user.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
        Return user
    End Function

    <Fact>
    Public Sub UserListForTheWriteComparesWithoutWipingTheDevicesUsers()
        Dim device As New CDevice
        ' The stored data holds user 7 with its card. The edit holds user 7 with a new card, plus
        ' a new user 9.
        device.DeviceDataB02.Authentication.UserCollection.Add(EditedUser("7", "stored-card"))
        device.DeviceData.Authentication.UserCollection.Add(EditedUser("7", "new-card"))
        device.DeviceData.Authentication.UserCollection.Add(EditedUser("9", "other-card"))

        ' The list leaves out user 7, whose number is already in DeviceDataB02, and keeps only
        ' user 9.
        Dim list = DRADEVIO.bt.psa.v4.SdkLibV74.Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(device)

        Assert.Equal({"9"}, list.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.AuthNo).ToArray())
        ' The stored user keeps its card, so building the list leaves DeviceDataB02 as it was.
        ' ItemByAuthNo takes the number as an Integer, while AuthNo holds a string.
        Assert.Equal("stored-card", device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(7).AuthUserSetting.CardAuthData)
    End Sub

    <Fact>
    Public Sub TcpipMessageCarriesADnsChangeWhileIpsecIsUnchanged()
        ' The SdkLib's message builders (Utility.CMessageUtility, a name that every SdkLib holds).
        Dim utility As Type = GetType(CLoadController).Assembly.GetType("DRADEVIO.bt.psa.v4.Utility.CMessageUtility")
        Dim before As New Device.AdminSetting.CDeviceNetworkSetting
        With before.TcpipGeneral.Dns
            .HostName = "mfp-1"
            .DnsSearchDomainAutoObtain = "false"
            .Ipv6DnsServerAutoObtain = "false"
            .Llmnr = "false"
        End With
        ' edited starts as a copy of before and differs only in host name, so both settings carry
        ' the same IPsec part.
        Dim edited As Device.AdminSetting.CDeviceNetworkSetting = before.Copy()
        edited.TcpipGeneral.Dns.HostName = "mfp-2"

        ' The builder takes the edited setting, the text urn:m and the previous setting. Its
        ' result must not be Nothing and must carry the new host name.
        Dim message As String = CStr(utility.GetMethod("GetDeviceNetworkSetting_TcpipGeneral").Invoke(Nothing, New Object() {edited, "urn:m", before}))

        Assert.NotNull(message)
        Assert.Contains("mfp-2", message)
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' WithTracksOn writes a variant of device-v74.xml under the V74 label into m_Device's
        ' folder, which is the folder Load reads.
        Using device As New StandInDevice(StandInDevice.WithTracksOn("device-v74.xml", "V74", m_Device.Folder))
            Dim controller As CLoadController = Load(device.DeviceInfo("12345678"))

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        End Using
    End Sub

End Class
