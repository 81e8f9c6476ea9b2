' Drives the V63 load and write controllers against an OpenApiDevice.DeviceServer built from
' device63.xml, with one server and temp folder per test instance. OnUiThread hosts each
' controller run on a joined STA thread and rethrows its failure, and Names keeps the filled
' address book names. The track test writes a changed copy of device63.xml into the temp folder
' and starts a second server on it for that one test.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV63.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV63.PublicInterface

''' <summary>
''' SdkLibV63's public controllers, as a device plug-in drives them, against the stand-in OpenAPI device
''' (stubs/OpenApiDevice) started on a free port with this folder's device63.xml.
''' </summary>
Public Class SdkLibV63Tests
    Implements IDisposable

    ''' <summary>
    ''' Its port is read back through Port, which NewDeviceInfo puts into HostAddress.
    ''' </summary>
    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device63.xml"))
    ''' <summary>
    ''' The GUID in the name keeps each test instance's folder apart.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV63Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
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
        ' Loaded from the device and allowed to be written back.
        For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.AuthorityGroup, CEnumDefine.EFunction.UserAuth, CEnumDefine.EFunction.Address, CEnumDefine.EFunction.AuthenticationAndUserInfo}
            info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = True, .DoWrite = True, .LoadOption = CEnumDefine.ELoadOption.FromDevice})
        Next
        ' AdminSetting has its own entry, marked not to load.
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.AdminSetting) With {.DoLoad = False})
        Return info
    End Function

    ''' <summary>The controllers show a modal progress form, as they do under the plug-in's window.</summary>
    Private Shared Sub OnUiThread(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     action()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        ' The kept exception becomes the inner exception here, on the test thread, after Join.
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
    End Sub

    Private Function Load(ByVal info As CDeviceManagementInfo) As CLoadController
        Dim controller As CLoadController = Nothing
        OnUiThread(Sub()
                       controller = New CLoadController(m_Folder, m_Folder, "key", info, Nothing, False, False, True)
                       ' Execute runs to its end inside the thread; the caller reads LoadResult,
                       ' LastError and Device afterwards.
                       controller.Execute()
                   End Sub)
        Return controller
    End Function

    ''' <summary>The names of the address book's registered entries (the other slots are empty).</summary>
    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        ' Nothing and empty names are dropped; the order follows the collection.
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
        device.DeviceDataB01 = device.DeviceDataB02.Copy()
        Dim entry As Device.Address.CAbbr = device.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        ' The rename goes into DeviceData with the Modified flag before the write.
        entry.EditFlag = EditFlag.Modified

        Dim writer As CWriteController = Nothing
        OnUiThread(Sub()
                       writer = New CWriteController(m_Folder, m_Folder, "key", device, info, False, False, Nothing)
                       writer.Execute()
                   End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' Reloaded with a new controller and device info, so the expected Sales, Helpdesk,
        ' Accounts come from the server.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load(NewDeviceInfo("12345678")).Device.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' V6.3's track mode on, and the tracks' fields in DataObjectV63's UserAuth.Parameter namespace, as V6.3 writes them.
        Dim data As String = Path.Combine(m_Folder, "device-tracks.xml")
        ' Track mode None becomes AccountPassword. Replace changes nothing when the text is
        ' missing, so a change to device63.xml shows up only as a failed load or assertion.
        Dim text As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device63.xml")).Replace("<TrackType xmlns=""DataObjectV63.Device.UserAuth.Parameter"">None<", "<TrackType xmlns=""DataObjectV63.Device.UserAuth.Parameter"">AccountPassword<")
        For Each name As String In {"Office", "Lab"}
            ' Adds the namespace to each track name:
            ' <TrackName>Office</TrackName><EnableTrackPassword> becomes the same with xmlns on
            ' TrackName. Only a TrackName followed by EnableTrackPassword matches.
            text = text.Replace("<TrackName>" & name & "</TrackName><EnableTrackPassword>", "<TrackName xmlns=""DataObjectV63.Device.UserAuth.Parameter"">" & name & "</TrackName><EnableTrackPassword>")
        Next
        ' Written into m_Folder, so Dispose removes it.
        File.WriteAllText(data, text)
        ' A second server on its own port; m_Device keeps running, but this test does not use it.
        Dim device As New OpenApiDevice.DeviceServer(data)
        device.Start(0)
        Try
            Dim info As CDeviceManagementInfo = NewDeviceInfo("12345678")
            ' HostAddress now points at the second server.
            info.HostAddress = "127.0.0.1:" & device.Port
            Dim controller As CLoadController = Load(info)

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        Finally
            ' Stopped in Finally, so a failed assertion does not leave it listening.
            device.Stop()
        End Try
    End Sub

End Class
