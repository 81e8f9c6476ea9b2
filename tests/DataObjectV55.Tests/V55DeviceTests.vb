' Exercises V55 device data: an encrypted backup round trip written in file format "4.0", the
' edit-state checks of the address list, the authentication mode derived from auth and track
' types, and the equality and reset behaviour of single settings. NewDevice gives two address
' entries, one Registered and one NotRegistered. Both the round trip and the edit checks start
' from them. Dispose deletes the temporary backup file after each test.
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag

''' <summary>A V55 device's data: the local file that SdkLibV55 saves and loads, and the edit flags its editors read.</summary>
Public Class V55DeviceTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v55backup_" & Guid.NewGuid().ToString("N") & ".bin")

    ''' <summary>
    ''' Names the entry "Sales " plus its number, for example "Sales 3" for number 3, so entries in
    ''' one list stay distinguishable.
    ''' </summary>
    Private Shared Function NewAbbr(ByVal no As String, ByVal flag As EEditFlag) As CAbbr
        Dim abbr As New CAbbr
        abbr.AbbrNo = no
        abbr.Name = "Sales " & no
        abbr.EditFlag = flag
        Return abbr
    End Function

    Private Shared Function NewDevice() As CDevice
        Dim device As New CDevice
        device.ModelName = "MFP 550"
        device.HostAddress = "127.0.0.1"
        device.MacAddress = "00:11:22:33:44:55"
        device.SysObjectId = "1.3.6.1.4.1.18334.1.1.1.2.1.55"
        device.SysName = "mfp"
        device.FWVersion = "5.5"
        device.DeviceDataB02.Address.AbbrCollection.Add(NewAbbr("1", EEditFlag.Registered))
        device.DeviceDataB02.Address.AbbrCollection.Add(NewAbbr("2", EEditFlag.NotRegistered))
        Return device
    End Function

    <Fact>
    Public Sub SavedDeviceLoadsBackEqualInFormat40()
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 550"
        info.HostAddress = "127.0.0.1"
        info.AdminInfo.Password = "admin"
        Dim container = CBackupDataFactory.CreateBackupContainer(info, NewDevice())
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))

        Dim loaded = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey)

        ' SdkLibV55's SaveLocalFile copies a file on only when its header says "4.0".
        Assert.Equal("4.0", loaded.FileHeader.FileFormatVersion)
        Dim device As CDevice = loaded.MfpDataList(0).IntegratedMfpData.Device
        Dim saved As CDevice = container.MfpDataList(0).IntegratedMfpData.Device
        ' Only the address list is compared, as it is the only part of B02 the test filled.
        Assert.True(saved.DeviceDataB02.Address.AbbrCollection.Equals(device.DeviceDataB02.Address.AbbrCollection))
        ' Two entries were saved, but the test expects 1: GetAbbrCount leaves out the
        ' NotRegistered entry.
        Assert.Equal(1, device.GetAbbrCount())
        Assert.Equal("admin", loaded.MfpDataList(0).Header.AdminPassword)
    End Sub

    <Fact>
    Public Sub EditorsSeePendingEntriesAndErrors()
        Dim list = NewDevice().DeviceDataB02.Address.AbbrCollection
        ' Registered and NotRegistered entries alone do not count as an edit.
        Assert.False(list.IsEdited())

        list.Add(NewAbbr("3", EEditFlag.Appended))
        Assert.True(list.IsEdited())
        ' Index 2 is the third entry, the one just appended.
        Assert.True(list(2).IsEntry())
        Assert.False(list.IsError())

        ' A duplicate-error flag turns the list's IsError on and takes the entry out of IsEntry.
        list(2).EditFlag = EEditFlag.OnErrorDuplicate
        Assert.True(list.IsError())
        Assert.False(list(2).IsEntry())
    End Sub

    <Fact>
    Public Sub DeviceAndExtensionServerAuthWithAccountTrackingIsADeviceServerTrackMode()
        Dim setting As New Device.UserAuth.CAuthSetting
        setting.AuthMode.AuthType = "DeviceAndExtServer"
        setting.TrackMode.TrackType = "AccountPassword"

        ' AuthenticateMode is derived from both strings: device plus external server
        ' authentication with account-password tracking gives DeviceServerTrack.
        Assert.Equal(Device.UserAuth.CAuthSetting.EAuthMode.DeviceServerTrack, setting.AuthenticateMode)
    End Sub

    <Fact>
    Public Sub NewTimerComparesWithoutThrowing()
        ' A timer whose Enable was never set, as after reading XML without it.
        Assert.True(New Parameter.CTimer().Equals(New Parameter.CTimer()))
    End Sub

    <Fact>
    Public Sub ResetAndEditedSettingsAreSeen()
        Dim scan As New Parameter.CScanConfiguration
        scan.FaxResolution.Type = Parameter.CFaxResolution.Type_UltraSuperFine
        ' SetDefault overwrites a value already set, not only empty ones: UltraSuperFine becomes
        ' Normal.
        scan.SetDefault()
        Assert.Equal(Parameter.CFaxResolution.Type_Normal, scan.FaxResolution.Type)

        Dim menu As New Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
        Dim edited = menu.Copy()
        edited.Application = "Scan"
        Assert.False(menu.Equals(edited))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
