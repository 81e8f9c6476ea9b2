' Runs the V64 library's load and write controllers against a StandInDevice on device6x.xml. It
' also calls the library's user and track list builders directly and invokes two of its reply
' readers by reflection. Load builds and executes a CLoadController inside
' StandInDevice.OnUiThread and hands back the controller. The write test edits a copy of the
' loaded data, writes it through CWriteController the same way, then loads again to read the
' device. The list, reader and equality tests need no server and fill their objects by hand.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV64.PublicInterface

''' <summary>SdkLibV64 (073): its load and its write through CLoadController and CWriteController against the stand-in device, and the write's user and track lists.</summary>
Public Class SdkLibV64Tests
    Implements IDisposable

    Private ReadOnly m_Device As New StandInDevice("device6x.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    Private Function Load(Optional ByVal device As StandInDevice = Nothing) As CLoadController
        If device Is Nothing Then device = m_Device
        Dim controller As CLoadController = Nothing
        ' controller is read once OnUiThread returns, so the action has to be done by then.
        StandInDevice.OnUiThread(Sub()
                                     controller = New CLoadController(device.Folder, device.Folder, "key", device.DeviceInfo("12345678"), Nothing, False, False, True)
                                     controller.Execute()
                                 End Sub)
        Return controller
    End Function

    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        ' Null or empty names are left out, so only named entries are compared.
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndTheUsers()
        Dim controller As CLoadController = Load()

        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(data))
        Assert.Equal({"alice", "bob"}, data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName).ToArray())
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim device As CDevice = Load().Device
        ' As a device plug-in prepares a loaded device for editing: the edit and the state before it start from the device's data.
        device.DeviceData = device.DeviceDataB02.Copy()
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        ' Chosen by name, so the edit does not depend on the collection's order.
        Dim entry As Device.Address.CAbbr = device.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        entry.EditFlag = EditFlag.Modified

        ' V6.4's write also looks up the user function's selection, which a device plug-in's list holds.
        Dim info As CDeviceManagementInfo = m_Device.DeviceInfo("12345678")
        ' info is a fresh object from DeviceInfo, and Load asks for another each time, so this
        ' extra User entry reaches only the write.
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.User) With {.DoLoad = False})
        Dim writer As CWriteController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     writer = New CWriteController(m_Device.Folder, m_Device.Folder, "key", device, info, False, False, Nothing)
                                     writer.Execute()
                                 End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' A fresh load, so the names are those the device stored.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load().Device.DeviceDataB02))
    End Sub

    ''' <summary>A user as the edit screens leave it: an edited entry with its number on the device.</summary>
    Private Shared Function EditedUser(ByVal authNo As String, ByVal card As String) As Device.UserAuth.CUserInfo
        Dim user As New Device.UserAuth.CUserInfo
        user.AuthUserSetting.AuthNo = authNo
        user.AuthUserSetting.CardAuthData = card
        user.EditFlag = EditFlag.Modified
        Return user
    End Function

    <Fact>
    Public Sub UserListForTheWriteComparesWithoutWipingTheDevicesUsers()
        Dim device As New CDevice
        ' User 7 is on the device with "stored-card" and edited to "new-card"; user 9 is in the
        ' edited set only.
        device.DeviceDataB02.Authentication.UserCollection.Add(EditedUser("7", "stored-card"))
        device.DeviceData.Authentication.UserCollection.Add(EditedUser("7", "new-card"))
        device.DeviceData.Authentication.UserCollection.Add(EditedUser("9", "other-card"))

        Dim list = DRADEVIO.bt.psa.v4.SdkLibV64.Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(device)

        ' Of the two edited users only 9 is listed; 7, which the device set already holds, is left
        ' out.
        Assert.Equal({"9"}, list.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.AuthNo).ToArray())
        ' Building the list leaves the device set alone: user 7 there still carries "stored-card".
        Assert.Equal("stored-card", device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(7).AuthUserSetting.CardAuthData)
    End Sub

    <Fact>
    Public Sub TrackListForThePackageGivesANewTrackAnUnusedId()
        Dim device As New CDevice
        device.DeviceData.Authentication.AuthCapability.MaxEntry = "3"
        ' With MaxEntry 3 and ID 1 taken, the track with ID "0" is given "2", and the list keeps
        ' the order of addition.
        For Each id As String In {"1", "0"}
            Dim track As New Device.UserAuth.CTrackInfo
            track.TrackSetting.TrackID = id
            track.EditFlag = EditFlag.Appended
            device.DeviceData.Authentication.TrackCollection.Add(track)
        Next

        Dim list = DRADEVIO.bt.psa.v4.SdkLibV64.Converter.CAuthDataUtility.CreateRegistTrackListForPackage(device)

        Assert.Equal({"1", "2"}, list.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackID).ToArray())
    End Sub

    <Fact>
    Public Sub DnsServersAndFeedTraysKeepTheirOwnValues()
        ' The SdkLib's reply readers (Utility.CMessageUtility, a name that every SdkLib holds).
        Dim utility As Type = GetType(CLoadController).Assembly.GetType("DRADEVIO.bt.psa.v4.Utility.CMessageUtility")
        ' The first DNS server's address and the first tray's paper type are empty.
        Dim dns() As Object = {"<AppResGetDeviceInfoDetail><TcpipGeneral><Dns><ServerList>" &
            "<Server><Index>1</Index><IpAddress></IpAddress></Server><Server><Index>2</Index><IpAddress>192.0.2.2</IpAddress></Server></ServerList></Dns>" &
            "<Ipsec><IpsecPolicy><Cookie/><DefaultAction/><IpsecSettingPassedIcmp/><IpsecSettingPassedIcmpV6/>" &
            "<VerificationStrength><ExpirationDate/><KeyDirections/><Chain/><LapseConfirmation/></VerificationStrength></IpsecPolicy></Ipsec>" &
            "</TcpipGeneral></AppResGetDeviceInfoDetail>", "urn:m", New Device.AdminSetting.CDeviceNetworkSetting}
        ' The reader type is looked up by name in CLoadController's assembly; Assembly.GetType
        ' returns Nothing when that type does not exist, and this call would then throw
        ' NullReferenceException. Each array holds the reply text, the namespace "urn:m" and the
        ' object to fill. Invoke with Nothing as target calls a Shared method and copies ByRef
        ' arguments back into the array, which is why results are taken from index 2.
        Assert.True(CBool(utility.GetMethod("SetDeviceNetworkSetting_TcpipGeneral").Invoke(Nothing, dns)))
        Dim servers As Device.AdminSetting.Network.Parameter.CDNSServerList = CType(dns(2), Device.AdminSetting.CDeviceNetworkSetting).TcpipGeneral.Dns.DNSServerList
        Assert.Equal({"", "192.0.2.2"}, {servers(0).IpAddress, servers(1).IpAddress})

        ' The third slot starts as Nothing; after the call it holds the list the reader built,
        ' returned through that ByRef slot.
        Dim trays() As Object = {"<AppResGetDevicePartsStatus><FeedTrayStatusList>" &
            "<FeedTrayStatus><Name>Tray1</Name><PaperType></PaperType></FeedTrayStatus><FeedTrayStatus><Name>Tray2</Name><PaperType>Plain</PaperType></FeedTrayStatus>" &
            "</FeedTrayStatusList></AppResGetDevicePartsStatus>", "urn:m", Nothing}
        Assert.True(CBool(utility.GetMethod("SetDevicePartsStatus_FeedTray").Invoke(Nothing, trays)))
        Dim list As Device.AdminInfo.PartStatus.CFeedTrayStatusList = CType(trays(2), Device.AdminInfo.PartStatus.CFeedTrayStatusList)
        ' Tray1's empty paper type stays "", and Tray2 keeps "Plain" at index 1.
        Assert.Equal({"", "Plain"}, {list(0).PaperType, list(1).PaperType})
    End Sub

    <Fact>
    Public Sub OperationLevelsCompareByTheirAddressLockLevel()
        ' The device reports the address lock as one of COperationLevel's own levels.
        Dim level As New Device.AdminSetting.Permanent.COperationLevel With {.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_PriorityUser}
        Dim other As Device.AdminSetting.Permanent.COperationLevel = level.Copy()
        Assert.True(level.Equals(other))
        ' Only AddressLock changes, and that alone makes the copies unequal.
        other.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_Allow
        Assert.False(level.Equals(other))
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' A separate StandInDevice from WithTracksOn's result for "V64", given m_Device.Folder and
        ' disposed by Using.
        Using device As New StandInDevice(StandInDevice.WithTracksOn("device6x.xml", "V64", m_Device.Folder))
            Dim controller As CLoadController = Load(device)

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        End Using
    End Sub

End Class
