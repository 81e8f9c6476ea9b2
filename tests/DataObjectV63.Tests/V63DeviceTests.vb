' Tests V63 device data: an auth system-backup round trip, a user's package record,
' operation-level equality and the auth-mode derivation. The backup test builds matching
' management info and a device with one registered abbreviation, one admin user from NewUser and a
' no-balance job setting. It creates an Auth system container, saves it encrypted to a temp file
' for this test instance and loads it back with the same key. The loaded device is compared with
' the one inside the saved container, and the header's function type is checked; Dispose deletes
' the file.
Imports DRADEVIO.bt.psa.v4.BackupV63
Imports DRADEVIO.bt.psa.v4.BackupV63.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

''' <summary>V63 device data: the backup file the V63 sequences write before a change, and a user's package-data record.</summary>
Public Class V63DeviceTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v63backup_" & Guid.NewGuid().ToString("N") & ".bin")

    ''' <summary>
    ''' Shared by the backup test and the record test so both use the same user, with file upload
    ''' and admin authority on and every other flag left at its default.
    ''' </summary>
    Private Shared Function NewUser() As CUserInfo
        Dim user As New CUserInfo
        With user.AuthUserSetting
            .AuthNo = "1"
            .UserName = "user1"
            .FunctionLimit.IsEnableFileUpload = True
            .EmpowermentAuthority.IsAdmin = True
        End With
        Return user
    End Function

    <Fact>
    Public Sub AuthBackupLoadsBackEqual()
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 63"
        info.HostAddress = "127.0.0.1"
        Dim device As New CDevice
        device.ModelName = "MFP 63"
        device.HostAddress = "127.0.0.1"
        Dim abbr As New CAbbr
        abbr.AbbrNo = "1"
        abbr.Name = "Sales"
        abbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        device.DeviceDataB02.Address.AbbrCollection.Add(abbr)
        device.DeviceDataB02.Authentication.UserCollection.Add(NewUser())
        device.DeviceDataB02.Authentication.AuthSetting.AuthMode.NoBalanceJobExecution = "FreeJobPermit"

        Dim container = CBackupDataFactory.CreateSystemBackupContainer(info, device, CBackupConst.EFunctionType.Auth)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey)

        Dim back As CDevice = loaded.MfpDataList(0).IntegratedMfpData.Device
        ' The comparison uses the device held by the container, not the one built above, so it
        ' checks what the factory put into the file.
        Dim saved As CDevice = container.MfpDataList(0).IntegratedMfpData.Device
        Assert.True(saved.DeviceDataB02.Authentication.Equals(back.DeviceDataB02.Authentication))
        Assert.True(saved.DeviceDataB02.Address.Equals(back.DeviceDataB02.Address))
        Assert.Equal(1, back.GetAbbrCount())
        Assert.True(back.DeviceDataB02.Authentication.UserCollection(0).AuthUserSetting.EmpowermentAuthority.IsAdmin)
        Assert.Equal("FreeJobPermit", back.DeviceDataB02.Authentication.AuthSetting.AuthMode.NoBalanceJobExecution)
        ' The container is created with Auth, yet the loaded header reports AuthRestoreWizard, so
        ' the function type read back differs from the one passed in.
        Assert.Equal(CBackupConst.EFunctionType.AuthRestoreWizard, loaded.FileHeader.FunctionType)
    End Sub

    <Fact>
    Public Sub PackageRecordMatchesHeaderColumns()
        Dim header = CUserInfo.GetPackageHeader().Split(ControlChars.Tab)
        Dim record = NewUser().GetPackageDataRecord().Split(ControlChars.Tab)

        Assert.Equal(header.Length, record.Length)
        ' Function-limit flags come out as On/Off while empowerment-authority flags come out as
        ' True/False, so the two groups of columns don't share one Boolean text form.
        Assert.Equal("On", record(Array.IndexOf(header, "EnableFileUpload")))
        Assert.Equal("Off", record(Array.IndexOf(header, "EnableFileDownload")))
        Assert.Equal("True", record(Array.IndexOf(header, "EmpowermentAuthorityAdmin")))
        Assert.Equal("False", record(Array.IndexOf(header, "EmpowermentAuthorityBoxAdmin")))
    End Sub

    <Fact>
    Public Sub OperationLevelComparesAddressLockChoice()
        Dim level As New Device.AdminSetting.Permanent.COperationLevel
        level.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_FixedAdmin
        Dim other As Device.AdminSetting.Permanent.COperationLevel = level.Copy()
        Assert.True(level.Equals(other))
        other.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_Allow
        Assert.False(level.Equals(other))
    End Sub

    <Fact>
    Public Sub DeviceAndExtensionServerAuthWithAccountTrackingIsADeviceServerTrackMode()
        Dim setting As New CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndExtServer"
        setting.TrackMode.TrackType = "AccountPassword"

        Assert.Equal(CAuthSetting.EAuthMode.DeviceServerTrack, setting.AuthenticateMode)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
