' Round-trips a V612 device through the backup factory and checks two data-object behaviours. The
' backup test builds a device with one abbreviation and one total counter. It wraps the device
' with management info in a container, saves it encrypted to a temp file for this test instance,
' and loads it back with the same key. The device is then read from the first MFP data entry.
' xUnit creates a fresh instance for each test and calls Dispose afterwards, which deletes that
' file.
Imports DRADEVIO.bt.psa.v4.BackupV612
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminInfo.Counter.Parameter

''' <summary>A V612 device's backup file, as the converters' device management info names it.</summary>
Public Class V612BackupTests
    Implements IDisposable

    ''' <summary>
    ''' One key serves both SaveWithCryptoTo and LoadFromFileWithCrypto, so the round trip relies on
    ''' the two calls agreeing.
    ''' </summary>
    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    ''' <summary>
    ''' A GUID in the name gives each test instance its own file, so tests running in parallel don't
    ''' overwrite each other's backup.
    ''' </summary>
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v612backup_" & Guid.NewGuid().ToString("N") & ".bin")

    <Fact>
    Public Sub SavedDeviceWithItsCountersLoadsBack()
        Dim device As New CDevice
        device.ModelName = "MFP 612"
        Dim abbr As New CAbbr
        abbr.AbbrNo = "1"
        abbr.Name = "Sales"
        device.DeviceDataB02.Address.AbbrCollection.Add(abbr)
        Dim total As New CTotalCounterInfo
        total.Type = "Total"
        total.Count = "1200"
        device.AdminDeviceInfo.CounterInfo.TotalCounterInfoList.Add(total)
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 612"

        Dim container = CBackupDataFactory.CreateBackupContainer(info, device)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded As CDevice = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey).MfpDataList(0).IntegratedMfpData.Device

        Assert.Equal("1200", loaded.AdminDeviceInfo.CounterInfo.TotalCounterInfoList(0).Count)
        Assert.Equal("Sales", loaded.DeviceDataB02.Address.AbbrCollection(0).Name)
    End Sub

    <Fact>
    Public Sub NewPermanentDeviceCopies()
        Dim setting As New Device.AdminSetting.Permanent.CPermanentDevice
        Assert.NotNull(setting.Copy().WarmUp)
    End Sub

    <Fact>
    Public Sub TrackLookupSkipsIdThatIsNoWholeNumber()
        Dim tracks As New Device.UserAuth.CTrackInfoCollection
        ' The track with ID "1.5" is added first, so ItemByTrackID(7) has to pass over an ID that
        ' doesn't parse as a whole number before it reaches "7".
        For Each id As String In {"1.5", "7"}
            Dim track As New Device.UserAuth.CTrackInfo
            track.TrackSetting.TrackID = id
            tracks.Add(track)
        Next
        Assert.Equal("7", tracks.ItemByTrackID(7).TrackSetting.TrackID)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
