' Saves a V611 device through a system backup container of function type AUTH_B01 and loads it
' back from an encrypted temporary file. One test uses an IPv4 packet-filter range, the other a
' locked address book with printing after receive turned off. Each test compares the loaded
' settings with the objects it filled and checks single values. Dispose deletes the file after
' each test.
Imports DRADEVIO.bt.psa.v4.BackupV611
Imports DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent

''' <summary>A V611 device's backup file, as the SdkLib's sequences write and read it.</summary>
Public Class V611BackupTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    ''' <summary>
    ''' A name for each instance, so test classes write separate files.
    ''' </summary>
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v611backup_" & Guid.NewGuid().ToString("N") & ".bin")

    <Fact>
    Public Sub SavedDeviceWithAPacketFilterRangeLoadsBack()
        Dim device As New CDevice
        device.ModelName = "MFP 611"
        Dim range As New CAddressRange
        range.Index = "1"
        range.Enable = "On"
        range.AddressType = "IPv4"
        range.IPv4Address.StartAddress = "192.0.2.1"
        range.IPv4Address.EndAddress = "192.0.2.9"
        ' filtering is the device's own object, so the Equals below compares what the container
        ' saved with what was loaded.
        Dim filtering = device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering
        filtering.PacketFiltering.IsDefaultPolicyEnable = True
        filtering.PacketFiltering.AddressRangeList.Add(range)
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 611"

        Dim container = CBackupDataFactory.CreateSystemBackupContainer(info, device, CBackupConst.EFunctionType.AUTH_B01)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded As CDevice = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey).MfpDataList(0).IntegratedMfpData.Device

        Dim loadedFilter = loaded.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering
        Assert.True(filtering.PacketFiltering.Equals(loadedFilter))
        Assert.True(loadedFilter.IsDefaultPolicyEnable)
        Assert.Equal("192.0.2.9", loadedFilter.AddressRangeList(0).IPv4Address.EndAddress)
    End Sub

    <Fact>
    Public Sub SavedDeviceWithALockedAddressBookAndNoPrintAfterReceiveLoadsBack()
        Dim device As New CDevice
        device.ModelName = "MFP 611"
        Dim permanent = device.DeviceDataB02.DeviceAdminSetting.PermanentSetting
        permanent.OperationLevel.AddressLock = COperationLevel.AddressLock_FixedAdmin
        ' Set through the Boolean property; after the round trip it is read as the text "Off" from
        ' PrintAfterReceived.
        permanent.Tsi.IsPrintAfterReceived = False
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 611"

        Dim container = CBackupDataFactory.CreateSystemBackupContainer(info, device, CBackupConst.EFunctionType.AUTH_B01)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey).MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting

        Assert.True(permanent.OperationLevel.Equals(loaded.OperationLevel))
        ' FixedAdmin counts as a lock for IsAddressLock.
        Assert.True(loaded.OperationLevel.IsAddressLock)
        ' Editing the loaded object must not touch the saved one; the differing Equals shows the
        ' load built separate objects.
        loaded.OperationLevel.AddressLock = COperationLevel.AddressLock_PriorityUser
        Assert.False(permanent.OperationLevel.Equals(loaded.OperationLevel))
        Assert.Equal("Off", loaded.Tsi.PrintAfterReceived)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
