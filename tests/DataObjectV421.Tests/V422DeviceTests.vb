Imports DRADEVIO.bt.psa.v4.BackupV422
Imports DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

''' <summary>A V422 device's data through the system backup that the writer saves before it changes the device.</summary>
Public Class V422DeviceTests
    Implements IDisposable

    Private Const CryptoKey As String = "0123456789abcdef0123456789abcdef"
    Private ReadOnly myFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "v422backup_" & Guid.NewGuid().ToString("N") & ".bin")

    <Fact>
    Public Sub SystemBackupLoadsBackEqual()
        Dim info As New CBackupDeviceManagementInfo
        info.ModelName = "MFP 422"
        Dim device As New CDevice
        device.ModelName = "MFP 422"
        ' A device's read fills the default send job's scan switches with Boolean text; a new one holds "".
        device.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob.ScanConfiguration.SetDefault()
        Dim track As New CTrackInfo
        track.TrackSetting.TrackID = "12"
        track.TrackSetting.TotalPrint.Limit = "300"
        device.DeviceDataB02.Authentication.TrackCollection.Add(track)
        Dim container = CBackupDataFactory.CreateSystemBackupContainer(info, device, CBackupConst.EFunctionType.SYSTEM)
        Assert.True(CBackupDataFactory.SaveWithCryptoTo(container, myFile, CryptoKey))

        Dim loaded = CBackupDataFactory.LoadFromFileWithCrypto(myFile, CryptoKey)

        ' CreateSystemBackupContainer leaves DeviceData and DeviceDataB01 new, so only B02 holds the device's settings.
        Assert.True(container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Equals(loaded.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02))
        Assert.Equal("300", loaded.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.TrackCollection(0).TrackSetting.TotalPrint.Limit)
        Assert.Equal(CBackupConst.EBackupType.SystemBackup, loaded.FileHeader.BackupType)
        ' The SMTP receive switch that the backup kept at its default reads as off.
        Assert.False(loaded.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceiveSmtp.IsEnable)
    End Sub

    <Fact>
    Public Sub CopyKeepsEveryMemberAndEqualsSeesEachEdit()
        ' The write sequences copy the device's data before an edit and write what Equals finds changed.
        Dim data = New CDevice().DeviceDataB02
        data.Address.DefulatAddressSetting.DefaultSendJob.ScanConfiguration.SetDefault()
        data.DeviceAdminSetting.DeviceDetailInfo.Sensor = New Device.AdminSetting.DetailInfo.CSensor With {.ColorSpace = "Monochrome"}
        data.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True

        Dim copy = data.Copy()
        ' Reading a switch is no edit.
        Assert.False(copy.DeviceAdminSetting.NetworkSetting.Ieee8021x.Supplicant.ClientCertificate.IsEnable)
        Assert.True(data.Equals(copy))
        Assert.Equal("Monochrome", copy.DeviceAdminSetting.DeviceDetailInfo.Sensor.ColorSpace)
        Assert.True(copy.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion)

        Dim edits As Action(Of Device.CDeviceData)() = {
            Sub(d) d.DeviceAdminSetting.DeviceDetailInfo.Sensor.ColorSpace = "FullColor",
            Sub(d) d.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = False,
            Sub(d) d.DeviceAdminSetting.PermanentSetting.Security.DeleteBoxDocument.Enable = "On"}
        For Each edit In edits
            Dim edited = data.Copy()
            edit(edited)
            Assert.False(data.Equals(edited))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(myFile)
    End Sub
End Class
