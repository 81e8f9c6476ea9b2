' Runs Sdk2Com's background certificate and config-file accesses against the locally started
' device and checks both the completion result and the device's state afterwards. Run attaches the
' completion handler before Execute and returns the CCertificateSettingResult the handler
' captured, carrying IsSuccess, the log file name and, for reads, the device read back. Tests that
' need a second client open their own session with LoginAsOtherJob. That session sends raw XML
' requests, either to read a sent file back or to hold the device lock while the access runs.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate
Imports EEditFlag = DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag

''' <summary>
''' Sdk2Com's certificate accesses as plug-in 141 runs them (a worker, the device's address and
''' passwords, the completion event), against the stand-in device (stubs/OpenApiDevice) started in
''' process with this folder's device-certificates.xml.
''' </summary>
Public Class Sdk2ComTests
    Inherits StandInDeviceTest

    Public Sub New()
        MyBase.New("device-certificates.xml")
    End Sub

    Private Function Run(ByVal access As CAbstractMfpAccessBG, ByVal device As CDevice) As CCertificateSettingResult
        Dim result As CCertificateSettingResult = Nothing
        access.HostAddress = "127.0.0.1:" & m_Device.Port
        access.RegisteredMfpName = "stand-in"
        access.AdminPassword = "12345678"
        access.TargetDevice = device
        ' The handler stores e.Result in the local variable that Run returns after Execute.
        ' Attaching it first ensures the completion is not missed.
        AddHandler access.OnRunWorkerCompleted, Sub(sender, e) result = CType(e.Result, CCertificateSettingResult)
        access.Execute()
        Return result
    End Function

    Private Function ReadCertificates() As List(Of CExternalCertificateInfo)
        ' Each read uses a new BackgroundWorker and an empty CDevice, which the read fills as
        ' result.Device.
        Dim result = Run(New Sequence.CGetRootCertificateSetting(New BackgroundWorker, m_Folder), New CDevice)
        Assert.True(result.IsSuccess)
        ' Read certificates are taken from DeviceDataB02 in device order.
        Return result.Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Cast(Of CExternalCertificateInfo).ToList()
    End Function

    Private Shared Function NewRoot() As CDevice
        Dim device As New CDevice
        ' CN, O and OU are given here so the read can parse them back into
        ' ExternalCertificateDetails; OU "Lab" is checked later. The raw bytes are only checked to
        ' return unchanged.
        Dim cert As New CExternalCertificateInfo With {.CertType = "Root", .Issuer = "CN=Test Root, O=Example, OU=Lab", _
                                                     .Subject = "CN=Test Root, O=Example, OU=Lab", .CertRawData = {1, 2, 3, 4}, .EditFlag = EEditFlag.Append}
        device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(cert)
        Return device
    End Function

    <Fact>
    Public Sub AnAddedCertificateIsThereOnTheNextRead()
        Dim result = Run(New CWriteRootCertificateSetting(New BackgroundWorker, m_Folder), NewRoot())

        Assert.True(result.IsSuccess)
        Assert.True(File.Exists(Path.Combine(m_Folder, result.LogFile)))
        Dim certs = ReadCertificates()
        ' The device already holds one certificate whose issuer CN is "Factory Root", so the added
        ' one comes second, at index 1.
        Assert.Equal({"Factory Root", "Test Root"}, certs.Select(Function(c) c.ExternalCertificateDetails.Issuer.CommonName))
        Assert.Equal({1, 2, 3, 4}, certs(1).CertRawData.Select(Function(b) CInt(b)))
        Assert.Equal("Lab", certs(1).ExternalCertificateDetails.Subject.OrganizationUnit)
    End Sub

    <Fact>
    Public Sub ADeletedCertificateIsGoneAndUneditedOnesAreLeft()
        Dim device As CDevice = NewRoot()
        ' Marked NoEdit, the root from NewRoot is not sent. Only the Delete of CertId "1" is sent,
        ' and it removes the existing certificate, leaving the list empty.
        device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(0).EditFlag = EEditFlag.NoEdit
        device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(New CExternalCertificateInfo With {.CertId = "1", .EditFlag = EEditFlag.Delete})

        Dim result = Run(New CWriteRootCertificateSetting(New BackgroundWorker, m_Folder), device)

        Assert.True(result.IsSuccess)
        Assert.Empty(ReadCertificates())
    End Sub

    ''' <summary>A second session on the device, as another job would hold; returns its auth key.</summary>
    Private Function LoginAsOtherJob(ByRef other As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest) As String
        ' The session is built directly with the SDK's AppRequest, separate from the access under
        ' test, so its login counts as another job's.
        other = New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest("127.0.0.1:" & m_Device.Port, 0, False, "", "", _
                                                                       New DRADEVIO.OpenAPISDK.BaseLayer.DataModels.ExVersion With {.Major = 3, .Minor = 2})
        Dim login As String = other.Request("AppReqLogin", 0, 0, "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>12345678</Password></OperatorInfo></AppReqLogin>")
        ' Extracts the AuthKey from the login reply; later requests quote it inside OperatorInfo.
        Return System.Text.RegularExpressions.Regex.Match(login, "<AuthKey>(\w+)</AuthKey>").Groups(1).Value
    End Function

    <Fact>
    Public Sub AConfigFileIsSentToTheDevice()
        Dim access As New CWriteConfigFileSetting(New BackgroundWorker, m_Folder)
        access.ConfigFile = {9, 8, 7}
        Dim result = Run(access, New CDevice)

        Assert.True(result.IsSuccess)
        Dim other As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest = Nothing
        Dim authKey As String = LoginAsOtherJob(other)
        Dim saved As String = Path.Combine(m_Folder, "read.cfg")
        ' The returned file is saved to the given path and then compared byte for byte with the
        ' bytes sent.
        other.Request("AppReqGetConfigFile", 0, 0, "<AppReqGetConfigFile><OperatorInfo><AuthKey>" & authKey & "</AuthKey></OperatorInfo><FileName>ConfigFile</FileName></AppReqGetConfigFile>", saved, True)
        Assert.Equal(New Byte() {9, 8, 7}, File.ReadAllBytes(saved))
    End Sub

    <Fact>
    Public Sub ADeviceLockedByAnotherJobIsNotWritten()
        Dim other As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest = Nothing
        Dim authKey As String = LoginAsOtherJob(other)
        ' Holding a DownloadLock from the other session makes the access's EnterDeviceLock step
        ' fail.
        other.Request("AppReqEnterDeviceLock", 0, 0, "<AppReqEnterDeviceLock><OperatorInfo><AuthKey>" & authKey & "</AuthKey></OperatorInfo><LockType>DownloadLock</LockType></AppReqEnterDeviceLock>")

        Dim result = Run(New CWriteRootCertificateSetting(New BackgroundWorker, m_Folder), NewRoot())

        Assert.False(result.IsSuccess)
        Assert.Contains("EnterDeviceLock NG GeneralDeviceLocked", File.ReadAllText(Path.Combine(m_Folder, result.LogFile)))
        ' Only the factory certificate remains, so the refused write changed nothing.
        Assert.Single(ReadCertificates())
    End Sub

End Class
