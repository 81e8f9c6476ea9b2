' Covers a V421 device in three ways. An encrypted backup round trip also checks that a copied and
' edited device differs, the user record's columns are checked against the package header, and two
' permanent settings are read back and compared. NewUser and NewDevice build the shared input: a
' registered user and a registered address entry with an S/MIME certificate size. Dispose deletes
' the backup file after each test.
Imports DRADEVIO.bt.psa.v4.BackupV421
Imports DRADEVIO.bt.psa.v4.BackupV421.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

''' <summary>A V421 device's data: the backup file's round trip, the editors' change check, and the user record the writer sends.</summary>
Public Class V421DeviceTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    ''' <summary>
    ''' A fresh name for each instance, deleted in Dispose; File.Delete does nothing when no file
    ''' was written.
    ''' </summary>
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v421backup_" & Guid.NewGuid().ToString("N") & ".bin")

    ''' <summary>
    ''' One registered user with number 7, name "sato" and a total print limit of 500; the record
    ''' test looks up the last two values by column name.
    ''' </summary>
    Private Shared Function NewUser() As CUserInfo
        Dim user As New CUserInfo
        user.AuthUserSetting.AuthNo = "7"
        user.AuthUserSetting.UserName = "sato"
        user.AuthUserSetting.TotalPrint.Limit = "500"
        user.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
        Return user
    End Function

    Private Shared Function NewDevice() As CDevice
        Dim device As New CDevice
        device.ModelName = "MFP 421"
        device.HostAddress = "127.0.0.1"
        ' A device's read fills the default send job's scan switches with Boolean text; a new one holds "".
        device.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob.ScanConfiguration.SetDefault()
        Dim abbr As New CAbbr
        abbr.AbbrNo = "1"
        abbr.Name = "Sales"
        abbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
        abbr.SendConfiguration.AddressInfo.SmimeSetting.CertSize = "16"
        device.DeviceDataB02.Address.AbbrCollection.Add(abbr)
        device.DeviceDataB02.Authentication.UserCollection.Add(NewUser())
        Return device
    End Function

    <Fact>
    Public Sub SavedDeviceLoadsBackEqualAndAnEditIsSeen()
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 421"
        info.AdminInfo.Password = "admin"
        Dim container = CBackupDataFactory.CreateBackupContainer(info, NewDevice())
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))

        Dim loaded = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey)

        Dim saved As CDevice = container.MfpDataList(0).IntegratedMfpData.Device
        Dim device As CDevice = loaded.MfpDataList(0).IntegratedMfpData.Device
        ' CreateBackupContainer leaves DeviceData and DeviceDataB01 new, so only B02 holds the device's settings.
        Assert.True(saved.DeviceDataB02.Equals(device.DeviceDataB02))
        Assert.Equal(1, device.GetAbbrCount())
        Assert.Equal("16", device.DeviceDataB02.Address.AbbrCollection(0).SendConfiguration.AddressInfo.SmimeSetting.CertSize)
        Assert.Equal("admin", loaded.MfpDataList(0).Header.AdminPassword)

        ' Copy must give the user collection its own objects: were the user shared, the rename
        ' would reach device too and Equals would still report equal.
        Dim edited As CDevice = device.Copy()
        edited.DeviceDataB02.Authentication.UserCollection(0).AuthUserSetting.UserName = "suzuki"
        Assert.False(device.DeviceDataB02.Equals(edited.DeviceDataB02))
    End Sub

    <Fact>
    Public Sub UserRecordHasAColumnForEachHeaderName()
        Dim header As String() = CUserInfo.GetPackageHeader().Split(ControlChars.Tab)
        ' NewUser never sets the auto-create condition, so the "True" looked up below comes from
        ' GetPackageDataRecord called with True.
        Dim record As String() = NewUser().GetPackageDataRecord(True).Split(ControlChars.Tab)

        ' Equal lengths mean every header name has a value in the same position, which IndexOf
        ' below relies on.
        Assert.Equal(header.Length, record.Length)
        Assert.Equal("sato", record(Array.IndexOf(header, "UserName")))
        Assert.Equal("500", record(Array.IndexOf(header, "TotalPrintLimit")))
        Assert.Equal("True", record(Array.IndexOf(header, "CreateConditionAuto")))
    End Sub

    <Fact>
    Public Sub PermanentSettingsReadAndCompareTheirOwnValues()
        Dim fax As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CPermanentFax
        fax.EnableReceiveInfoApportion = True
        fax.EnableSenderInfoApportion = False
        ' The two flags are set to opposite values, so a property that read the other's storage
        ' would fail one of the asserts.
        Assert.True(fax.EnableReceiveInfoApportion)
        Assert.False(fax.EnableSenderInfoApportion)

        Dim level As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.COperationLevel
        level.AddressLock = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.COperationLevel.AddressLock_FixedAdmin
        Dim edited = level.Copy()
        ' The copy starts equal; changing only AddressLock from the fixed-admin value to the allow
        ' value must make Equals report a difference.
        Assert.True(level.Equals(edited))
        edited.AddressLock = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.COperationLevel.AddressLock_Allow
        Assert.False(level.Equals(edited))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
