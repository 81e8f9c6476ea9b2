' Saves a V613 device holding one authenticated user into an encrypted backup file and loads it
' back, checking that the user's name, PIN and whole setting survive. The container comes from the
' factory and is written with a fixed key to a GUID-named temp file, which Dispose deletes after
' the test.
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.BackupV613.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth

''' <summary>A V613 device's local file, as plug-in 176 exports and imports it.</summary>
Public Class V613BackupTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v613backup_" & Guid.NewGuid().ToString("N") & ".bin")

    <Fact>
    Public Sub ExportedDeviceWithAUserImportsBack()
        Dim device As New CDevice
        device.ModelName = "MFP 613"
        Dim user As New CUserInfo
        user.AuthUserSetting.AuthNo = "1"
        user.AuthUserSetting.UserName = "sato"
        user.AuthUserSetting.PINCode = "4321"
        device.DeviceDataB02.Authentication.UserCollection.Add(user)
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 613"

        Dim container = CBackupDataFactory.CreateBackupContainer(info, device)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))
        Dim loaded As CDevice = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey).MfpDataList(0).IntegratedMfpData.Device

        Dim loadedUser = loaded.DeviceDataB02.Authentication.UserCollection(0)
        Assert.Equal("sato", loadedUser.AuthUserSetting.UserName)
        Assert.Equal("4321", loadedUser.AuthUserSetting.PINCode)
        ' The original setting object, not a copy of it, is compared with the loaded one, so
        ' Equals must match field by field across the save and load.
        Assert.True(user.AuthUserSetting.Equals(loadedUser.AuthUserSetting))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
