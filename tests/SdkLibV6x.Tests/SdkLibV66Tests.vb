' Runs the V66 library's load and write controllers against StandInDevice servers built from
' device6x.xml or from altered copies of it. It also checks several pieces of the library one at a
' time. Load runs a CLoadController inside StandInDevice.OnUiThread, on m_Device unless a test
' passes its own device. The group test and the restore test write a changed description into
' m_Device.Folder, start a device on it, load, and then write or restore. Read reaches the
' library's reply readers and message builders by reflection, so those tests call them with
' argument arrays and no server.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.SdkLibV66.PublicInterface

''' <summary>SdkLibV66 (058): its load through CLoadController against the stand-in device.</summary>
Public Class SdkLibV66Tests
    Implements IDisposable

    Private ReadOnly m_Device As New StandInDevice("device6x.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    Private Function Load(Optional ByVal device As StandInDevice = Nothing) As CLoadController
        Dim stand As StandInDevice = If(device, m_Device)
        Dim controller As CLoadController = Nothing
        ' controller is read once OnUiThread returns, so the action has to be finished by then.
        StandInDevice.OnUiThread(Sub()
                                     controller = New CLoadController(stand.Folder, stand.Folder, "key", stand.DeviceInfo("12345678"), Nothing, False, False, True)
                                     controller.Execute()
                                 End Sub)
        Return controller
    End Function

    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
        ' Null or empty names are dropped, so only named entries are compared.
        Return data.Address.AbbrCollection.Cast(Of Device.Address.CAbbr)().Select(Function(a) a.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndTheUsers()
        Dim controller As CLoadController = Load()

        Assert.True(controller.LoadResult, controller.LastError.ToString())
        Dim data As Device.CDeviceData = controller.Device.DeviceDataB02
        Assert.Equal({"Sales", "Support", "Accounts"}, Names(data))
        Assert.Equal({"alice", "bob"}, data.Authentication.UserCollection.Cast(Of Device.UserAuth.CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName).ToArray())
    End Sub

    Private Shared Function GroupNames(ByVal data As Device.CDeviceData) As String()
        Return data.Address.GroupAbbrCollection.Cast(Of Device.Address.CGroupAbbr)().Select(Function(g) g.Name).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray()
    End Function

    <Fact>
    Public Sub WriteDeletesAGroupOnADeviceWithGroupsButNoAbbreviatedEntries()
        Dim data As String = Path.Combine(m_Device.Folder, "device-groups.xml")
        ' Abbreviated entries are marked unsupported, and the empty GroupAbbr list gets one group,
        ' number 1, named Office, with no members.
        File.WriteAllText(data, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device6x.xml")) _
            .Replace("<Abbr><Support>true<", "<Abbr><Support>false<") _
            .Replace("<GroupAbbr List=""GroupAbbr"" Key=""GroupAbbrNo"" />", "<GroupAbbr List=""GroupAbbr"" Key=""GroupAbbrNo""><GroupAbbr><GroupAbbrNo>1</GroupAbbrNo><Name>Office</Name><SendGroup>Scan</SendGroup><AbbrNoList /></GroupAbbr></GroupAbbr>"))
        Using device As New StandInDevice(data)
            Dim target As CDevice = Load(device).Device
            ' Checked before the edit, so an empty result at the end means the write removed the
            ' group rather than that it was never read.
            Assert.Equal({"Office"}, GroupNames(target.DeviceDataB02))
            target.DeviceData = target.DeviceDataB02.Copy()
            target.DeviceDataB01 = target.DeviceDataB02.Copy()
            ' The Deleted flag goes on the edited copy only; DeviceDataB01 still lists the group
            ' as read.
            target.DeviceData.Address.GroupAbbrCollection.Cast(Of Device.Address.CGroupAbbr)().First(Function(g) g.Name = "Office").EditFlag = EditFlag.Deleted

            Dim writer As CWriteController = Nothing
            StandInDevice.OnUiThread(Sub()
                                         writer = New CWriteController(device.Folder, device.Folder, "key", target, device.DeviceInfo("12345678"), False, False, Nothing)
                                         writer.Execute()
                                     End Sub)

            Assert.True(writer.LoadResult, writer.LastError.ToString())
            ' A fresh load from the same device, so the empty result reflects what it now stores.
            Assert.Empty(GroupNames(Load(device).Device.DeviceDataB02))
        End Using
    End Sub

    ''' <summary>Calls one of the SdkLib's reply readers (Utility.CMessageUtility, a name that every SdkLib holds).</summary>
    Private Shared Function Read(ByVal name As String, ByVal args() As Object) As Object
        ' Shared methods, hence Nothing as target. If the type or method is not found, a
        ' NullReferenceException follows, and an exception thrown inside the reader arrives
        ' wrapped in TargetInvocationException.
        Return GetType(CLoadController).Assembly.GetType("DRADEVIO.bt.psa.v4.Utility.CMessageUtility").GetMethod(name).Invoke(Nothing, args)
    End Function

    <Fact>
    Public Sub RepliesAreReadPerEntryAndFaultsWithoutNamespace()
        Dim counters As New Device.AdminInfo.CDeviceCounterInfo
        ' In each list the first entry lacks a value: one has an empty Type and the other a
        ' missing Count. The asserts on index 1 show the second entries are still read with their
        ' own values.
        Dim args() As Object = {"<UserCounterInfo><TotalCounterList><TotalCounter><Type/><Count>3</Count></TotalCounter><TotalCounter><Type>Color</Type><Count>7</Count></TotalCounter></TotalCounterList>" &
                                "<CopyCounterList><CopyCounter><Type>Black</Type></CopyCounter><CopyCounter><Type>Color</Type><Count>5</Count></CopyCounter></CopyCounterList></UserCounterInfo>", "urn:m", counters}
        Assert.True(CBool(Read("SetCounter_Total", args)))
        Assert.Equal("Color 7", counters.TotalCounterInfoList(1).Type & " " & counters.TotalCounterInfoList(1).Count)
        Assert.Equal("Color 5", counters.CopyCounterInfoList(1).Type & " " & counters.CopyCounterInfoList(1).Count)

        ' The envelope and fault carry no namespace; only Result is in urn:m, the namespace passed
        ' to the reader.
        Dim fault As Object = Read("GetFault", {"<Envelope><Body><Fault><faultcode>Client</faultcode><detail><m:Result xmlns:m=""urn:m""><ResultInfo>Error</ResultInfo><FaultRequest>R</FaultRequest><ErrorDetails>Locked</ErrorDetails></m:Result></detail></Fault></Body></Envelope>", "urn:m"})
        ' fault is typed Object, so faultcode and detail.Result are reached by late binding.
        Assert.Equal("Client Locked", fault.faultcode & " " & fault.detail.Result.ErrorDetails)
    End Sub

    <Fact>
    Public Sub CardConfigCodesFillADiscriminationCodeListThatIsNotSet()
        Dim target As New Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting
        ' Cleared so the reader has to create the list itself.
        target.Ssfc.DiscriminationCodeList = Nothing
        Read("SetConfigToCardAuthAttributeSetting", {New Dictionary(Of String, String) From {{"CODE01", "A1"}, {"CODE10", "B9"}}, target})

        ' The list comes back with ten entries; CODE01 fills index 0 and CODE10 index 9, so the
        ' code's number less one gives the index.
        Assert.Equal(10, target.Ssfc.DiscriminationCodeList.Count)
        Assert.Equal("A1 B9", target.Ssfc.DiscriminationCodeList(0).DiscriminationCode & " " & target.Ssfc.DiscriminationCodeList(9).DiscriminationCode)
    End Sub

    <Fact>
    Public Sub PoseidonOnTheSecondBranchIsMonochrome()
        Dim device As New CDevice
        device.SysObjectId = "1.3.6.1.4.1.18334.1.2.1.2.1.123.2.1"
        Assert.True(device.IsMonoMachine)
        ' Only the field 123 changes to 130, and that turns IsMonoMachine from True to False.
        device.SysObjectId = "1.3.6.1.4.1.18334.1.2.1.2.1.130.2.1"
        Assert.False(device.IsMonoMachine)
    End Sub

    <Fact>
    Public Sub LoadWithAccountTracksOnFillsTheTracks()
        ' A separate device from WithTracksOn's result for "V66", given m_Device.Folder and
        ' disposed by Using.
        Using device As New StandInDevice(StandInDevice.WithTracksOn("device6x.xml", "V66", m_Device.Folder))
            Dim controller As CLoadController = Load(device)

            Assert.True(controller.LoadResult, controller.LastError.ToString())
            Assert.Equal({"Office", "Lab"}, controller.Device.DeviceDataB02.Authentication.TrackCollection.Cast(Of Device.UserAuth.CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub LoadReadsTheIpv6DnsServersAndEachTemporaryRescueIntoItsOwnField()
        Using device As New StandInDevice(StandInDevice.WithDnsAndRescue("device6x.xml", m_Device.Folder))
            Dim loaded As CDevice = Load(device).Device

            ' The two IPv6 DNS servers come back in order, and Off then On shows each tray kept
            ' its own field.
            Assert.Equal({"fd00::10", "fd00::11"}, loaded.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.DNSIpv6ServerList.Cast(Of Device.AdminSetting.Network.Parameter.CDnsServer)().Select(Function(s) s.IpAddress).ToArray())
            Assert.Equal("Off On", loaded.AdminDeviceInfo.StatusInfo.TemporaryRescue.Tray1 & " " & loaded.AdminDeviceInfo.StatusInfo.TemporaryRescue.Tray2)
        End Using
    End Sub

    <Fact>
    Public Sub SuperRestoreOnAFullAuditLogEndsWithAnErrorCode()
        Dim data As String = Path.Combine(m_Device.Folder, "device-log-full.xml")
        ' The audit log state changes from Normal to Full; nothing else in the description
        ' differs.
        File.WriteAllText(data, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device6x.xml")).Replace("<AuditLog>Normal<", "<AuditLog>Full<"))
        Using device As New StandInDevice(data)
            Dim target As CDevice = Load(device).Device
            target.DeviceData = target.DeviceDataB02.Copy()
            target.DeviceDataB01 = target.DeviceDataB02.Copy()
            ' Constructed with the device's folder and a log name; Device, DeviceManagementInfo
            ' and Parent are all set before Execute runs.
            Dim restore As New DRADEVIO.bt.psa.v4.SdkLibV66.ComSequence.CSuperRestoreSequence(device.Folder, "restore.log", device.Folder)
            restore.Device = target
            restore.DeviceManagementInfo = device.DeviceInfo("12345678")
            ' OverParent supplies the parent that the sequence is given before it executes.
            StandInDevice.OverParent(Sub(parent)
                                         restore.Parent = parent
                                         restore.Execute()
                                     End Sub)

            ' The full log is reported through ExecuteResult and LastErrorInfo rather than by a
            ' thrown exception.
            Assert.False(restore.ExecuteResult)
            Assert.Equal(DRADEVIO.bt.psa.v4.SdkLibV66.ComSequence.CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION, restore.LastErrorInfo)
        End Using
    End Sub

    <Fact>
    Public Sub WebServiceMessageWithoutProxiesKeepsTheSettingsAndTheCertificateName()
        ' A new network setting with no proxies set; only the certificate name is given a value.
        Dim network As New Device.AdminSetting.CDeviceNetworkSetting
        network.WebService.WebService.VerificationStrength.CN = "On"
        Dim message As String = CStr(Read("GetDeviceNetworkSetting_WebService", {network, "urn:m"}))

        Assert.Contains("<PrintService", message)
        ' Building the message leaves the setting's CN as it was.
        Assert.Equal("On", network.WebService.WebService.VerificationStrength.CN)
    End Sub

End Class
