' Round-trips a V67 device with packet filtering through an encrypted backup file, and checks how
' an operation level reads its address-lock value as flags. The device gets one enabled IPv4 range
' under packet filtering and is wrapped with management info. It is saved with a fixed key to a
' GUID-named temp file and loaded back, and Dispose removes the file.
Imports DRADEVIO.bt.psa.v4.BackupV67
Imports DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter

''' <summary>A V67 device's local file, as the V67 plug-in writes and reads it.</summary>
Public Class V67BackupTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v67backup_" & Guid.NewGuid().ToString("N") & ".bin")

    <Fact>
    Public Sub SavedDeviceWithPacketFilteringLoadsBack()
        Dim device As New CDevice
        device.ModelName = "MFP 67"
        Dim range As New CAddressRange
        range.Index = "1"
        range.Enable = "On"
        range.AddressType = "IPv4"
        range.IPv4Address.StartAddress = "192.0.2.1"
        range.IPv4Address.EndAddress = "192.0.2.9"
        ' The settings below are made through this reference, and the same object later serves as
        ' the expected value for the loaded filtering.
        Dim filtering = device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering
        filtering.IsPacketFilteringEnable = True
        filtering.PacketFiltering.IsDefaultPolicyEnable = True
        filtering.PacketFiltering.AddressRangeList.Add(range)
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 67"

        Dim container = CBackupDataFactory.CreateBackupContainer(info, device)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded As CDevice = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey).MfpDataList(0).IntegratedMfpData.Device

        Dim loadedFilter = loaded.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering
        Assert.True(filtering.Equals(loadedFilter))
        Assert.True(loadedFilter.IsPacketFilteringEnable)
        ' IP address filtering is never set, so it must come back off while packet filtering comes
        ' back on.
        Assert.False(loadedFilter.IsIPAddressFilteringEnable)
        Assert.Equal("192.0.2.9", loadedFilter.PacketFiltering.AddressRangeList(0).IPv4Address.EndAddress)
    End Sub

    <Fact>
    Public Sub OperationLevelReadsItsOwnAddressLockValuesAsFlags()
        Dim level As New Device.AdminSetting.Permanent.COperationLevel
        level.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_FixedAdmin
        ' For these two values the flags are opposites: FixedAdmin reads as locked and not
        ' permitted, Allow as permitted and not locked.
        Assert.True(level.IsAddressLock)
        Assert.False(level.IsAddressLock_Permission)

        level.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_Allow
        Assert.False(level.IsAddressLock)
        Assert.True(level.IsAddressLock_Permission)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
