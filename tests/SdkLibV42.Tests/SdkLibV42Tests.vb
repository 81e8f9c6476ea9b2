' Drives the load, write and admin-confirm controllers against an OpenApiDevice.DeviceServer built
' from device42.xml, running each controller on its own STA thread through OnUiThread.
' NewDeviceInfo loads and writes three functions and leaves AdminSetting off; the NTP test
' switches AdminSetting on for its own info only. Write tests copy DeviceDataB02 into DeviceData
' and DeviceDataB01 before editing. They then check the result either by loading again or by
' reading the log files the controllers leave in the test's folder.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV42.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV42.PublicInterface

''' <summary>
''' SdkLibV42's public controllers, as plug-in 038 drives them, against the stand-in OpenAPI device
''' (stubs/OpenApiDevice) started on a free port with this folder's device42.xml.
''' </summary>
Public Class SdkLibV42Tests
    Implements IDisposable

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device42.xml"))
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV42Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Start(0) must come before NewDeviceInfo, which builds the address from Port.
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The device as the device list holds it: its address carries the stand-in's port.</summary>
    Private Function NewDeviceInfo(ByVal password As String) As CDeviceManagementInfo
        Dim info As New CDeviceManagementInfo
        info.HostAddress = "127.0.0.1:" & m_Device.Port
        info.ModelName = "Stand-in"
        info.AdminInfo.Password = password
        info.AdminInfo.SavePassword = True
        For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.Address, CEnumDefine.EFunction.AuthorityGroup, CEnumDefine.EFunction.UserAuth}
            ' Address, AuthorityGroup and UserAuth are loaded and written from the device.
            info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = True, .DoWrite = True, .LoadOption = CEnumDefine.ELoadOption.FromDevice})
        Next
        ' AdminSetting gets a config with DoLoad False; WrittenNetworkSettingLeavesNoKeyInTheLog
        ' finds this entry and turns it on.
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.AdminSetting) With {.DoLoad = False})
        Return info
    End Function

    ''' <summary>The controllers show a modal progress form, as they do under the plug-in's window.</summary>
    Private Shared Sub OnUiThread(ByVal action As Action)
        ' The thread's exception is kept here because it cannot reach the test's thread; after
        ' Join it is rethrown wrapped, as InnerException.
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     action()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                             End Sub)
        ' STA must be set before Start, since Windows Forms modal forms need an STA thread.
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
    End Sub

    Private Function Load(ByVal info As CDeviceManagementInfo) As CLoadController
        Dim controller As CLoadController = Nothing
        OnUiThread(Sub()
                       controller = New CLoadController(m_Folder, m_Folder, "key", info, Nothing, False, False, True)
                       controller.Execute()
                   End Sub)
        Return controller
    End Function

    ''' <summary>The names of the address book's registered entries (the other slots are empty).</summary>
    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndTheUsers()
        Dim controller As CLoadController = Load(NewDeviceInfo("12345678"))

        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(data))
        Assert.Equal({"alice", "bob"}, data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName).ToArray())
    End Sub

    <Fact>
    Public Sub LoadPadsTheDnsServerListToEightEntriesAfterTheDevicesTwoServers()
        Dim controller As CLoadController = Load(NewDeviceInfo("12345678"))

        Dim servers As Device.AdminSetting.Network.Parameter.CDNSServerList = controller.Device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.DNSServerList
        ' The list is expected to hold eight entries even though the device reports two servers.
        Assert.Equal(8, servers.Count)
        ' Take(3) covers the device's two addresses and the first padded slot, which must hold an
        ' empty string.
        Assert.Equal({"192.168.0.10", "192.168.0.11", ""}, servers.Cast(Of Device.AdminSetting.Network.Parameter.CDnsServer)().Take(3).Select(Function(s) s.IpAddress).ToArray())
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim info As CDeviceManagementInfo = NewDeviceInfo("12345678")
        Dim device As CDevice = Load(info).Device
        ' As plug-in 038 prepares a loaded device for editing: the edit and the state before it start from the device's data.
        device.DeviceData = device.DeviceDataB02.Copy()
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        ' First throws if no entry is named Support, which fails the test before anything is
        ' written.
        Dim entry As Device.Address.CAbbr = device.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        entry.EditFlag = EditFlag.Modified

        Dim writer As CWriteController = Nothing
        OnUiThread(Sub()
                       writer = New CWriteController(m_Folder, m_Folder, "key", device, info, False, False, Nothing)
                       writer.Execute()
                   End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' Fresh device info and a new load read what the server now holds.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load(NewDeviceInfo("12345678")).Device.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub WrittenNetworkSettingLeavesNoKeyInTheLog()
        Dim info As CDeviceManagementInfo = NewDeviceInfo("12345678")
        ' The info is new for this test, so turning AdminSetting on here does not affect other
        ' tests.
        Dim admin As CLoadConfig = info.LoadConfigList.Cast(Of CLoadConfig)().First(Function(c) c.FunctionKind = CEnumDefine.EFunction.AdminSetting)
        admin.DoLoad = True
        admin.DoWrite = True
        Dim device As CDevice = Load(info).Device
        device.DeviceData = device.DeviceDataB02.Copy()
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        ' Setting Ntp.Enable gives the write a network setting to send.
        device.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp.Enable = "On"

        Dim writer As CWriteController = Nothing
        OnUiThread(Sub()
                       writer = New CWriteController(m_Folder, m_Folder, "key", device, info, False, False, Nothing)
                       writer.Execute()
                   End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' Every .log file in the test's folder is read, and only lines tagged [WriteNetworkNtp_In]
        ' are kept.
        Dim sent As String() = Directory.GetFiles(m_Folder, "*.log").SelectMany(Function(f) File.ReadAllLines(f)).Where(Function(l) l.Contains("[WriteNetworkNtp_In]")).ToArray()
        ' The message lines must exist, or the check below would pass on no lines at all.
        Assert.NotEmpty(sent)
        ' On each line, AuthKey and then LockKey must hold one or more asterisks and nothing else.
        Assert.All(sent, Sub(l) Assert.Matches("<AuthKey>\*+</AuthKey>.*<LockKey>\*+</LockKey>", l))
    End Sub

    Private Function ConfirmAdmin(ByVal password As String) As CConfirmAdminController
        Dim controller As CConfirmAdminController = Nothing
        OnUiThread(Sub()
                       controller = New CConfirmAdminController(m_Folder, m_Folder, "key", NewDeviceInfo(password))
                       controller.Execute()
                   End Sub)
        Return controller
    End Function

    <Fact>
    Public Sub ConfirmAdminAcceptsTheAdministratorPassword()
        Dim controller As CConfirmAdminController = ConfirmAdmin("12345678")

        ' The password NewDeviceInfo uses in the other tests must give a True result with
        ' NO_ERROR.
        Assert.True(controller.LoadResult)
        Assert.Equal(CSdkSequence.ESDKLIBERROR.NO_ERROR, controller.LastError)
    End Sub

    <Fact>
    Public Sub ConfirmAdminWithAWrongPasswordFailsToLogIn()
        Dim controller As CConfirmAdminController = ConfirmAdmin("wrong")

        Assert.False(controller.LoadResult)
        ' A wrong password must report LOGIN as the controller's error.
        Assert.Equal(CSdkSequence.ESDKLIBERROR.LOGIN, controller.LastError)
    End Sub

End Class
