' Builds a V345 device holding one address entry and one input tray, wraps it in a backup
' container, saves it encrypted to a temporary file and loads it back. It then checks that the
' device's B02 data compares equal and that the tray and entry names survive. Dispose removes the
' file after the test.
Imports DRADEVIO.bt.psa.v4.BackupV345
Imports DRADEVIO.bt.psa.v4.BackupV345.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.DetailInfo.Parameter

''' <summary>A V345 device's backup file, as the plug-in's local file writes and reads it.</summary>
Public Class V345BackupTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    ''' <summary>
    ''' Unique for each instance, so test classes never share a file; File.Delete in Dispose does
    ''' not throw when a failed save left no file.
    ''' </summary>
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v345backup_" & Guid.NewGuid().ToString("N") & ".bin")

    <Fact>
    Public Sub SavedDeviceWithItsTraysLoadsBackEqual()
        Dim device As New CDevice
        device.ModelName = "MFP 345"
        Dim abbr As New CAbbr
        abbr.AbbrNo = "1"
        abbr.Name = "Sales"
        device.DeviceDataB02.Address.AbbrCollection.Add(abbr)
        Dim tray As New CTray
        tray.TrayID = "1"
        tray.Name = "Tray 1"
        device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList.Add(tray)
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 345"

        Dim container = CBackupDataFactory.CreateBackupContainer(info, device)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded As CDevice = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey).MfpDataList(0).IntegratedMfpData.Device

        ' Only DeviceDataB02 is compared because that is where the test put the entry and the
        ' tray.
        Assert.True(container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Equals(loaded.DeviceDataB02))
        Assert.Equal("Tray 1", loaded.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.InputUnit.TrayList(0).Name)
        Assert.Equal("Sales", loaded.DeviceDataB02.Address.AbbrCollection(0).Name)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
