' Runs the V55 load and write controllers, a bulk copy source task and the weekly timer parser
' against an OpenApiDevice.DeviceServer built from device55.xml. xUnit builds a new instance for
' each test, so each test gets its own server and temp folder, and Dispose stops the server and
' removes the folder afterwards. NewDeviceInfo points a device info at the server's port, and
' OnUiThread hosts each controller or task run. Names reduces an address book to its filled names
' for the assertions. The write and bulk copy tests first call Load and then work on the device it
' returns.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.PublicInterface

''' <summary>
''' SdkLibV55's public controllers, as a device plug-in drives them, against the stand-in OpenAPI device
''' (stubs/OpenApiDevice) started on a free port with this folder's device55.xml.
''' </summary>
Public Class SdkLibV55Tests
    Implements IDisposable

    ''' <summary>
    ''' Built for each test instance from the XML beside the test assembly; the port it listens on
    ''' is only known after Start and is read back through Port.
    ''' </summary>
    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device55.xml"))
    ''' <summary>
    ''' The GUID in N format keeps the folders of parallel or earlier runs apart; the controllers
    ''' get this path as both of their folder arguments.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV55Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        ' Recursive, because the controllers and the bulk copy task leave files in the folder; the
        ' server is stopped first.
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The device as the device list holds it: its address carries the stand-in's port.</summary>
    Private Function NewDeviceInfo(ByVal password As String) As CDeviceManagementInfo
        Dim info As New CDeviceManagementInfo
        ' The port is added to the host so the controllers reach this instance's server, whatever
        ' port Start gave it.
        info.HostAddress = "127.0.0.1:" & m_Device.Port
        info.ModelName = "Stand-in"
        info.AdminInfo.Password = password
        info.AdminInfo.SavePassword = True
        ' These four functions are loaded from the device and may be written back; the assertions
        ' read the address book and the user list.
        For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.Address, CEnumDefine.EFunction.AuthorityGroup, CEnumDefine.EFunction.UserAuth, CEnumDefine.EFunction.USERLIST}
            info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = True, .DoWrite = True, .LoadOption = CEnumDefine.ELoadOption.FromDevice})
        Next
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.AdminSetting) With {.DoLoad = False})
        Return info
    End Function

    ''' <summary>The controllers show a modal progress form, as they do under the plug-in's window.</summary>
    Private Shared Sub OnUiThread(ByVal action As Action)
        Dim failure As Exception = Nothing
        ' The action's exception is caught on the thread and kept in failure, since an exception
        ' left unhandled on a thread ends the whole test process instead of failing one test.
        Dim ui As New Thread(Sub()
                                 Try
                                     action()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                             End Sub)
        ' Set before Start, because a thread's apartment cannot be changed once it runs; the
        ' progress form needs STA.
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ' Join blocks the test until the action is done, so failure and any variable the action
        ' set are final when read below.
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
        ' Empty slots give Nothing or an empty name and are dropped, in collection order: slots
        ' Sales, empty, Support, Accounts give {Sales, Support, Accounts}.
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
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim info As CDeviceManagementInfo = NewDeviceInfo("12345678")
        Dim device As CDevice = Load(info).Device
        ' As a device plug-in prepares a loaded device for editing: the edit and the state before it start from the device's data.
        device.DeviceData = device.DeviceDataB02.Copy()
        ' DeviceData takes the rename below, and DeviceDataB01 holds the data as it was loaded.
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        Dim entry As Device.Address.CAbbr = device.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        entry.EditFlag = EditFlag.Modified

        Dim writer As CWriteController = Nothing
        OnUiThread(Sub()
                       writer = New CWriteController(m_Folder, m_Folder, "key", device, info, False, False, Nothing)
                       writer.Execute()
                   End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' Read back through a fresh controller and device info, so the names come from the server:
        ' Sales, Support, Accounts must now be Sales, Helpdesk, Accounts.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load(NewDeviceInfo("12345678")).Device.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub BulkCopySourceTaskGivesEveryOlderVersionAndNoEmptySlot()
        ' A bulk copy source whose address book comes from the device's saved file: the task starts from it and asks
        ' the device nothing. Function plug-ins read every entry of DeviceDataList (the wizard's AbbrCount) and look
        ' one up by key with GetDevice, which gives Nothing for a key it does not hold.
        Dim info As CDeviceManagementInfo = NewDeviceInfo("12345678")
        ' Set before the first Load, so the same info object carries the file name on to
        ' WriteToLocalFile and the task.
        info.LocalFileName = "source.bin"
        Dim dataFolder As String = m_Folder & Path.DirectorySeparatorChar
        Dim loaded As CDevice = Load(info).Device
        loaded.DeviceData = loaded.DeviceDataB02.Copy()
        ' From here the list has three entries, and only Address loads, from the file; BasicInfo
        ' and Authentication are listed but not loaded.
        info.LoadConfigList.Clear()
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.BasicInfo) With {.DoLoad = False})
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.Authentication) With {.DoLoad = False})
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.Address) With {.DoLoad = True, .LoadOption = CEnumDefine.ELoadOption.FromFile})
        ' Checked here, so a failed save is not later reported as a failure of the task.
        Assert.True(CLocalFileConctol.WriteToLocalFile(loaded, info, dataFolder, "key"))
        Dim task As New DRADEVIO.bt.psa.v4.SdkLibV55.ExecutableTask.CBulkCopySourceDeviceLoadTask(m_Folder, "bulkcopy.log", dataFolder, "key")
        task.DeviceManagementInfo = info
        Dim list As DRADEVIO.bt.psa.v2.DataObject.IDevice() = Nothing
        OnUiThread(Sub()
                       task.Execute()
                       list = task.DeviceDataList
                   End Sub)

        Assert.True(task.ExecuteResult, task.ErrorCode.ToString())
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(CType(list(0), CDevice).DeviceDataB02))
        ' No element of the list may be Nothing, not only the first.
        Assert.All(list, Sub(device) Assert.NotNull(device))
        ' A key the task does not hold must give Nothing rather than an exception.
        Assert.Null(task.GetDevice("no such device"))
    End Sub

    <Fact>
    Public Sub LearningTimersAreReadFromEachTimersOwnEntry()
        Dim weeklyTimer As New Device.AdminSetting.Permanent.CWeeklyTimer
        ' The first learning timer has no Week.
        Dim reply As String = "<AppResGetDevicePermanentSetting><WeeklyTimer><Enable>true</Enable>" &
            "<LunchTime><Enable>false</Enable><OffTime><Hour>12</Hour><Minute>0</Minute></OffTime><OnTime><Hour>13</Hour><Minute>0</Minute></OnTime></LunchTime>" &
            "<OverTime><Enable>false</Enable></OverTime><LearningSetting><LearningTimerList>" &
            "<LearningTimer><OnTime><Hour>8</Hour><Minute>0</Minute></OnTime><OffTime><Hour>18</Hour><Minute>0</Minute></OffTime></LearningTimer>" &
            "<LearningTimer><Week>Tue</Week><OnTime><Hour>9</Hour><Minute>30</Minute></OnTime><OffTime><Hour>17</Hour><Minute>0</Minute></OffTime></LearningTimer>" &
            "</LearningTimerList></LearningSetting></WeeklyTimer></AppResGetDevicePermanentSetting>"

        Assert.True(DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetWeeklyTimer(reply, "urn:test", weeklyTimer))
        Dim timers As Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection = weeklyTimer.LearningSetting.LearningTimerList
        ' The first timer has no Week and must come out as Sun. Had the parser taken the first
        ' Week anywhere in the reply, it would read Tue here.
        Assert.Equal("Sun", timers(0).Week)
        Assert.Equal("Tue", timers(1).Week)
    End Sub

End Class
