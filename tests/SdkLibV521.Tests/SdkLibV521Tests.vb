Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.SdkLibV521.PublicInterface

''' <summary>
''' SdkLibV521's public controllers, as a device plug-in drives them, against the stand-in OpenAPI device
''' (stubs/OpenApiDevice) started on a free port with this folder's device521.xml.
''' </summary>
Public Class SdkLibV521Tests
    Implements IDisposable

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device521.xml"))
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV521Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>The device as the device list holds it: its address carries the stand-in's port.</summary>
    Private Function NewDeviceInfo(ByVal password As String) As CDeviceManagementInfo
        Dim info As New CDeviceManagementInfo
        info.HostAddress = "127.0.0.1:" & m_Device.Port
        info.ModelName = "Stand-in"
        info.AdminInfo.Password = password
        info.AdminInfo.SavePassword = True
        For Each func As CEnumDefine.EFunction In {CEnumDefine.EFunction.Address, CEnumDefine.EFunction.AuthorityGroup, CEnumDefine.EFunction.UserAuth}
            info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = True, .DoWrite = True, .LoadOption = CEnumDefine.ELoadOption.FromDevice})
        Next
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.AdminSetting) With {.DoLoad = False})
        Return info
    End Function

    ''' <summary>The controllers show a modal progress form, as they do under the plug-in's window.</summary>
    Private Shared Sub OnUiThread(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     action()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
    End Sub

    Private Function Load(ByVal info As CDeviceManagementInfo) As CLoadController
        Dim controller As CLoadController = Nothing
        OnUiThread(Sub()
                       controller = New CLoadController(m_Folder, m_Folder, "key", info, Nothing, False, False, True)
                       controller.Execute()
                   End Sub)
        Return controller
    End Function

    ''' <summary>The names of the address book's registered entries (the other slots are empty).</summary>
    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndTheUsers()
        Dim controller As CLoadController = Load(NewDeviceInfo("12345678"))

        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(data))
        Assert.Equal({"alice", "bob"}, data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName).ToArray())
    End Sub

    <Fact>
    Public Sub OperationLevelComparesItsOwnAddressLockValues()
        Dim level As New Device.AdminSetting.Permanent.COperationLevel
        level.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_PriorityUser
        Dim edited = level.Copy()
        Assert.True(level.Equals(edited))
        edited.AddressLock = Device.AdminSetting.Permanent.COperationLevel.AddressLock_Allow
        Assert.False(level.Equals(edited))
    End Sub

    <Fact>
    Public Sub TsiWithoutPrintAfterReceiveEqualsTheDevicesOffSetting()
        Dim tsi As New Device.AdminSetting.Permanent.CTsi
        tsi.IsPrintAfterReceived = False
        Dim fromDevice = tsi.Copy()
        fromDevice.PrintAfterReceived = "Off"
        Assert.True(tsi.Equals(fromDevice))
    End Sub

    <Fact>
    Public Sub IdAndPasswordListLeavesTheDeviceEntryItComparesWithAsItWas()
        ' An edited user whose name changed goes on the ID&PW list, and the device's entry
        ' (DeviceDataB02) keeps its card data for the IC card lists that compare with it.
        Dim mfp As New CDevice
        Dim stored As New Device.UserAuth.CUserInfo
        stored.AuthUserSetting.AuthNo = "5"
        stored.AuthUserSetting.UserName = "carol"
        stored.AuthUserSetting.CardAuthData = "0123"
        mfp.DeviceDataB02.Authentication.UserCollection.Add(stored)
        Dim edited As Device.UserAuth.CUserInfo = stored.Copy()
        edited.AuthUserSetting.UserName = "caroline"
        edited.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
        mfp.DeviceData.Authentication.UserCollection.Add(edited)

        Assert.Equal(1, DRADEVIO.bt.psa.v4.SdkLibV521.Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(mfp).Count)
        Assert.Equal("0123", mfp.DeviceDataB02.Authentication.UserCollection.Item(0).AuthUserSetting.CardAuthData)
    End Sub

    <Fact>
    Public Sub RepliesAreReadFromTheirOwnElementsAndFaultsWithoutNamespace()
        Dim faultReply As String = "<Envelope><Body><Fault><faultcode>Client</faultcode><detail><m:Result xmlns:m=""urn:m""><ResultInfo>Error</ResultInfo><FaultRequest>R</FaultRequest><ErrorDetails>Locked</ErrorDetails></m:Result></detail></Fault></Body></Envelope>"
        Assert.False(DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(faultReply, "urn:m"))
        Dim fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(faultReply, "urn:m")
        Assert.Equal("Client Locked", fault.faultcode & " " & fault.detail.Result.ErrorDetails)

        Dim network As New Device.AdminSetting.CDeviceNetworkSetting
        Assert.True(DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetCertificateVerificationSettingEnable("<Network><UserAuthenticationSetting><Enable>On</Enable></UserAuthenticationSetting><CertificateVerificationSetting><Enable>Off</Enable></CertificateVerificationSetting></Network>", "urn:m", network))
        Assert.Equal("Off", network.CertificateVerification.Enable)
    End Sub

    <Fact>
    Public Sub SingleSignOnServiceMessageIsBuiltWithoutSecurityContexts()
        Dim message As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(New Device.AdminSetting.CDeviceNetworkSetting, "urn:m")
        Assert.NotNull(message)
        Assert.Contains("SingleSignOnService", message)
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' V5.2.1's track mode on, and the tracks' fields in DataObjectV521's UserAuth.Parameter namespace, as V5.2.1 writes them.
        Dim data As String = Path.Combine(m_Folder, "device-tracks.xml")
        Dim text As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device521.xml")).Replace("<TrackMode><TrackType>None<", "<TrackMode><TrackType>AccountPassword<")
        For Each name As String In {"Office", "Lab"}
            text = text.Replace("<TrackName>" & name & "</TrackName><EnableTrackPassword>", "<TrackName xmlns=""DataObjectV521.Device.UserAuth.Parameter"">" & name & "</TrackName><EnableTrackPassword>")
        Next
        File.WriteAllText(data, text)
        Dim device As New OpenApiDevice.DeviceServer(data)
        device.Start(0)
        Try
            Dim info As CDeviceManagementInfo = NewDeviceInfo("12345678")
            info.HostAddress = "127.0.0.1:" & device.Port
            Dim controller As CLoadController = Load(info)

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        Finally
            device.Stop()
        End Try
    End Sub

End Class
