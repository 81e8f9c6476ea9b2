' Runs the V7.1 SDK library's load, write and admin password check against a StandInDevice from
' device6x.xml. It also covers the bulk-copy source task, local file export and import, and
' library helpers reached by reflection. Load builds and runs a CLoadController inside
' StandInDevice.OnUiThread and passes the device info as StandInDevice returns it, with no load
' config entry added. The write test prepares the loaded device for editing, writes it through
' CWriteController, then loads again to read what the device holds. The bulk-copy test first
' writes the loaded device to a local file, and the task then starts from that file.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV71.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ExecutableTask

''' <summary>SdkLibV71 (163): the load, write and admin password check that plug-in 035 runs, against the stand-in device.</summary>
Public Class SdkLibV71Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets a fresh device that Dispose
    ''' releases.
    ''' </summary>
    Private ReadOnly m_Device As New StandInDevice("device6x.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        ' Empty and null names are dropped, so the expected arrays list only the filled address
        ' book slots, in order.
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    Private Function Load(ByVal info As CDeviceManagementInfo) As CLoadController
        Dim controller As CLoadController = Nothing
        ' controller is set inside the delegate and returned after OnUiThread comes back, so
        ' callers rely on the delegate having run by then.
        StandInDevice.OnUiThread(Sub()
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

    <Theory>
    <InlineData("12345678", True, CSdkSequence.ESDKLIBERROR.NO_ERROR)>
    <InlineData("wrong", False, CSdkSequence.ESDKLIBERROR.LOGIN)>
    Public Sub ConfirmAdminAcceptsOnlyTheAdminPassword(ByVal password As String, ByVal accepted As Boolean, ByVal expected As CSdkSequence.ESDKLIBERROR)
        Dim controller As CConfirmAdminController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     ' The password under test goes into the device info that the
                                     ' controller logs in with.
                                     controller = New CConfirmAdminController(m_Device.Folder, m_Device.Folder, "key", m_Device.DeviceInfo(password))
                                     controller.Execute()
                                 End Sub)

        Assert.Equal(accepted, controller.LoadResult)
        Assert.Equal(expected, controller.LastError)
    End Sub

    <Fact>
    Public Sub BulkCopySourceTaskGivesTheDeviceInEveryOlderVersion()
        ' As plug-in 035's GetBulkCopySourceDeviceLoadTask makes it and function plug-in 119 runs it
        ' (Sdk2Com's CBulkCopyLoad takes the V3.0 device of DeviceDataList).
        ' The plug-in keeps the device's local file from its first load; the task starts from it.
        Dim info As CDeviceManagementInfo = m_Device.DeviceInfo("12345678")
        ' The local file name set here stays in info, and both WriteToLocalFile and the task
        ' receive info.
        info.LocalFileName = "source.bin"
        ' The same separator-terminated folder goes to WriteToLocalFile and to the task, so the
        ' task looks for the file where it was written.
        Dim dataFolder As String = m_Device.Folder & Path.DirectorySeparatorChar
        Dim loaded As CDevice = Load(info).Device
        ' The loaded data is copied into DeviceData before the file is written.
        loaded.DeviceData = loaded.DeviceDataB02.Copy()
        Assert.True(CLocalFileConctol.WriteToLocalFile(loaded, info, dataFolder, "key"))
        ' The task gets a log file name, the data folder and the same key the local file was
        ' written with.
        Dim task As New CBulkCopySourceDeviceLoadTask(m_Device.Folder, "bulkcopy.log", dataFolder, "key")
        task.DeviceManagementInfo = info
        Dim list As DRADEVIO.bt.psa.v2.DataObject.IDevice() = Nothing
        StandInDevice.OnUiThread(Sub()
                                     ' The task runs from a window's message loop, as 119's wizard runs it; it asks before it
                                     ' talks to a device without SSL, and the answer is OK.
                                     Using parent As New System.Windows.Forms.Form With {.ShowInTaskbar = False}
                                         ' Every 100 ms this timer sets DialogResult to OK on each
                                         ' open FSSLNone form, which closes a form shown with
                                         ' ShowDialog. It also keeps each form for disposal later.
                                         Dim answer As New System.Windows.Forms.Timer With {.Interval = 100}
                                         Dim answered As New List(Of System.Windows.Forms.Form)
                                         AddHandler answer.Tick, Sub()
                                                                     ' ToList copies OpenForms first, because closing the
                                                                     ' dialogs changes that collection while it is being
                                                                     ' walked.
                                                                     For Each open As DRADEVIO.bt.psa.v4.SdkLibV71.Gui.FSSLNone In System.Windows.Forms.Application.OpenForms.OfType(Of DRADEVIO.bt.psa.v4.SdkLibV71.Gui.FSSLNone)().ToList()
                                                                         open.DialogResult = System.Windows.Forms.DialogResult.OK
                                                                         answered.Add(open)
                                                                     Next
                                                                 End Sub
                                         Dim failure As Exception = Nothing
                                         ' The task runs in the Shown handler, once the message
                                         ' loop is running, so the timer's ticks can reach the
                                         ' dialogs the task opens.
                                         AddHandler parent.Shown, Sub()
                                                                      Try
                                                                          task.Parent = parent
                                                                          answer.Start()
                                                                          task.Execute()
                                                                          list = task.DeviceDataList
                                                                      Catch ex As Exception
                                                                          ' The exception is kept and thrown again after
                                                                          ' Application.Run returns, so it reaches the test
                                                                          ' only after the loop has ended and the form is
                                                                          ' gone.
                                                                          failure = ex
                                                                      Finally
                                                                          answer.Stop()
                                                                          ' Closing the parent in Finally ends Application.Run
                                                                          ' even when Execute throws.
                                                                          parent.Close()
                                                                      End Try
                                                                  End Sub
                                         System.Windows.Forms.Application.Run(parent)
                                         answer.Dispose()
                                         ' The task leaves its dialogs undisposed; they go on this thread, not in a finalizer (Mono crashed there).
                                         answered.ForEach(Sub(dialog) dialog.Dispose())
                                         If failure IsNot Nothing Then Throw failure
                                     End Using
                                 End Sub)

        ' ErrorCode is the assertion message, so a failed task reports its code.
        Assert.True(task.ExecuteResult, task.ErrorCode.ToString())
        ' The first entry of the list is a V7.1 CDevice, and its loaded address book must match
        ' the device's.
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(CType(list(0), CDevice).DeviceDataB02))
        ' Single checks that the list holds exactly one V3.0 device, and its address book must
        ' match as well.
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = list.OfType(Of DRADEVIO.bt.psa.v3.DataObjectV30.CDevice)().Single()
        Assert.Equal({"Sales", "Support", "Accounts"}, v30.DeviceDataB02.Address.AbbrCollection.Cast(Of DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray())
    End Sub

    <Fact>
    Public Sub MultipleCardAuthDataIsStoredAtItsOwnLength()
        Dim users As New Device.UserAuth.CUserInfoCollection
        users.Add(New Device.UserAuth.CUserInfo)
        users(0).AuthUserSetting.AuthNo = "1"
        ' The arguments are the auth type, the Multiple mode, a reply holding data for AuthNo 1,
        ' the text urn:m, the users to fill, and an empty string.
        Dim args() As Object = {"CardAuth", "Multiple", "<AppResGetUserAuth><AuthUserData><AuthNo>1</AuthNo><AuthData>AQID</AuthData></AuthUserData></AppResGetUserAuth>", "urn:m", users, ""}
        ' Through the SdkLib's reply reader (Utility.CMessageUtility, a name that every SdkLib holds).
        ' Sized to Integer.MaxValue bytes, the data never came back.
        Dim reading As Threading.Tasks.Task(Of Object) = Threading.Tasks.Task.Run(Function() GetType(CLoadController).Assembly.GetType("DRADEVIO.bt.psa.v4.Utility.CMessageUtility").GetMethod("SetUserPackageAuthDataList").Invoke(Nothing, args))
        ' Running the read as a task with a 30-second wait turns a hang into a failed assertion
        ' instead of a stuck test run.
        Assert.True(reading.Wait(TimeSpan.FromSeconds(30)))
        ' The method returns 1, and the user with AuthNo 1 must hold the data as the six-character
        ' text 010203.
        Assert.Equal(1, CInt(reading.Result))
        Assert.Equal("010203", users(0).UserAuthData.AuthData)
    End Sub

    <Fact>
    Public Sub DeviceAndExtensionServerAuthWithAccountTrackingIsATrackMode()
        Dim setting As New Device.UserAuth.CAuthSetting
        ' Device-and-extension-server authentication combined with AccountPassword tracking maps
        ' to DeviceServerTrack, and IsTrackMode reports True for it.
        setting.AuthMode.AuthType = "DeviceAndExtServer"
        setting.TrackMode.TrackType = "AccountPassword"

        Assert.Equal(Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack, setting.AuthenticateMode)
        Assert.True(setting.IsTrackMode)
    End Sub

    <Fact>
    Public Sub ImportWithAnotherKeyGivesNoDevice()
        Dim info As CDeviceManagementInfo = m_Device.DeviceInfo("12345678")
        Dim file As String = Path.Combine(m_Device.Folder, "export.bin")
        ' The file is exported with the key; importing it with the same key gives a device, and
        ' importing it with other gives Nothing.
        Assert.True(CLocalFileConctol.ExportToFile(Load(info).Device, info, file, "key"))

        Assert.NotNull(CLocalFileConctol.ImportLocalFile(file, "key"))
        Assert.Null(CLocalFileConctol.ImportLocalFile(file, "other"))
    End Sub

End Class
