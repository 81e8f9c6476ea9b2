' Builds a v2 backup container from one device with a single registered FTP address entry, saves
' it encrypted to a temporary file, and reads it back. NewContainer gives both tests the same
' input. One test checks that the device, its address entry, the admin password and the backup
' type survive the round trip. The other checks that loading with a different key yields no
' container. Dispose removes the file after each test.
Imports DRADEVIO.bt.psa.v2.Backup
Imports DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

''' <summary>A v2 device's data through the backup file: CBackupDataFactory's crypto save and load.</summary>
Public Class V2BackupTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    ''' <summary>
    ''' A new GUID in "N" form for each instance keeps each test's file apart, since xUnit creates
    ''' an instance for each test and disposes it afterwards.
    ''' </summary>
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v2backup_" & Guid.NewGuid().ToString("N") & ".bin")

    ''' <summary>
    ''' The admin password goes into the management info, not the device; the first test reads it
    ''' back from the loaded entry's header.
    ''' </summary>
    Private Shared Function NewContainer() As CCommonBackupContainer
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 360"
        info.HostAddress = "127.0.0.1"
        info.AdminInfo.Password = "admin"

        Dim device As New CDevice
        device.ModelName = "MFP 360"
        device.HostAddress = "127.0.0.1"
        device.MacAddress = "00:11:22:33:44:55"
        device.SysObjectId = "1.3.6.1.4.1"
        device.SysName = "mfp"
        device.FWVersion = "2.0"
        Dim abbr As New CAbbr
        abbr.AbbrNo = "1"
        abbr.Name = "Sales"
        abbr.EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
        abbr.SendConfiguration.AddressInfo.SendMode = "Ftp"
        abbr.SendConfiguration.AddressInfo.FtpServerMode.Address = "ftp.example.com"
        device.DeviceDataB02.Address.AbbrCollection.Add(abbr)
        Return CBackupDataFactory.CreateBackupContainer(info, device)
    End Function

    <Fact>
    Public Sub SavedDeviceLoadsBackEqual()
        Dim container = NewContainer()
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))

        Dim loaded = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey)

        Dim saved As CDevice = container.MfpDataList(0).IntegratedMfpData.Device
        Dim device As CDevice = loaded.MfpDataList(0).IntegratedMfpData.Device
        Assert.True(saved.Equals(device))
        Assert.Equal(1, device.GetAbbrCount())
        Assert.Equal("ftp.example.com", device.DeviceDataB02.Address.AbbrCollection(0).SendConfiguration.AddressInfo.FtpServerMode.Address)
        Assert.Equal("admin", loaded.MfpDataList(0).Header.AdminPassword)
        Assert.Equal(CBackupConst.EBackupType.UserBackupAll, loaded.FileHeader.BackupType)
    End Sub

    <Fact>
    Public Sub WrongKeyLoadsNothing()
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(NewContainer(), myFile, CryptoKey))

        ' Only the key differs from the save, so a Nothing result shows the load reports a
        ' mismatched key by returning no container.
        Assert.Null(CBackupDataFactory.LoadFromFileWithCrypto(myFile, "fedcba9876543210fedcba9876543210"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
