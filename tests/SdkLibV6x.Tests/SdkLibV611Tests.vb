' Runs the V611 library's load and write controllers against a StandInDevice on device6x.xml. It
' also calls two of the library's helpers directly: the track list for a package and the local
' file import. Load builds and executes a CLoadController inside StandInDevice.OnUiThread and
' hands back the controller. The write test edits a copy of the loaded data, writes it through
' CWriteController the same way, and loads again to read the device. A test may pass its own
' StandInDevice, as the tracks test does, and that device is disposed when the test is done.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV611.PublicInterface

''' <summary>SdkLibV611 (131): its load and its write through CLoadController and CWriteController against the stand-in device.</summary>
Public Class SdkLibV611Tests
    Implements IDisposable

    Private ReadOnly m_Device As New StandInDevice("device6x.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    Private Function Load(Optional ByVal device As StandInDevice = Nothing) As CLoadController
        If device Is Nothing Then device = m_Device
        Dim controller As CLoadController = Nothing
        ' controller is read as soon as OnUiThread returns, so the action must have finished by
        ' then or Nothing is returned.
        StandInDevice.OnUiThread(Sub()
                                     controller = New CLoadController(device.Folder, device.Folder, "key", device.DeviceInfo("12345678"), Nothing, False, False, True)
                                     controller.Execute()
                                 End Sub)
        Return controller
    End Function

    ''' <summary>
    ''' Empty or null names are dropped, so a collection read as Sales, an empty slot and Support
    ''' gives {"Sales", "Support"}.
    ''' </summary>
    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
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
        ' Chosen by name, not by position, so the edit does not depend on the collection's order.
        Dim entry As Device.Address.CAbbr = device.DeviceData.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().First(Function(a) a.Name = "Support")
        entry.Name = "Helpdesk"
        entry.EditFlag = EditFlag.Modified

        Dim writer As CWriteController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     writer = New CWriteController(m_Device.Folder, m_Device.Folder, "key", device, m_Device.DeviceInfo("12345678"), False, False, Nothing)
                                     writer.Execute()
                                 End Sub)

        Assert.True(writer.LoadResult, writer.LastError.ToString())
        ' A fresh load, so the names are those the device stored.
        Assert.Equal({"Sales", "Helpdesk", "Accounts"}, Names(Load().Device.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub TrackListForThePackageGivesANewTrackAnUnusedId()
        ' An added track that carries its ID keeps it, and the unnumbered one takes the next free ID.
        Dim device As New CDevice
        device.DeviceData.Authentication.AuthCapability.MaxEntry = "3"
        ' With MaxEntry 3 and ID 1 already taken, the track with ID "0" is given "2"; the expected
        ' array also shows the list keeps the order the tracks were added in.
        For Each id As String In {"1", "0"}
            Dim track As New Device.UserAuth.CTrackInfo
            track.TrackSetting.TrackID = id
            track.EditFlag = EditFlag.Appended
            device.DeviceData.Authentication.TrackCollection.Add(track)
        Next

        Dim list = DRADEVIO.bt.psa.v4.SdkLibV611.Converter.CAuthDataUtility.CreateRegistTrackListForPackage(device)

        Assert.Equal({"1", "2"}, list.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackID).ToArray())
    End Sub

    <Fact>
    Public Sub ImportOfAFileThatDoesNotLoadGivesNothing()
        ' A file of another kind or key: the import answers Nothing, which the caller reports.
        Dim file As String = Path.GetTempFileName()
        Try
            ' GetTempFileName created the file empty; this text makes it something the import
            ' cannot read.
            System.IO.File.WriteAllText(file, "not a backup")
            Assert.Null(DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence.CLocalFileConctol.ImportLocalFile(file, "key"))
        Finally
            System.IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' A separate StandInDevice built from WithTracksOn's result for "V611" and given
        ' m_Device.Folder; Using disposes it when the test ends.
        Using device As New StandInDevice(StandInDevice.WithTracksOn("device6x.xml", "V611", m_Device.Folder))
            Dim controller As CLoadController = Load(device)

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        End Using
    End Sub

End Class
