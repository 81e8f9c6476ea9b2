Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin
Imports DRADEVIO.OpenAPISDK.BaseLayer

''' <summary>
''' Plug-in 119 as the host's Functions menu runs it: its CWizardControl over the device list, the
''' source device's plug-in (173, handed over through OnGetPlugin) loading it, the wizard answered
''' by WizardDriver, against two stand-in devices (stubs/OpenApiDevice) on two ports.
''' </summary>
Public Class BulkCopyPlusTests
    Implements IDisposable

    Private Const ADMIN_PASSWORD As String = "12345678"
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "FunctionPluginsTests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Source As OpenApiDevice.DeviceServer
    Private ReadOnly m_Destination As OpenApiDevice.DeviceServer
    ''' <summary>The sysObjectID each further destination is registered with.</summary>
    Private ReadOnly m_V2Destinations As New Dictionary(Of OpenApiDevice.DeviceServer, String)

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", m_Folder)
        Directory.CreateDirectory(m_Folder)
        ' The source holds three one-touch entries; the destination's address book is empty.
        Dim data As New Xml.XmlDocument
        data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"))
        data.Save(Path.Combine(m_Folder, "source.xml"))
        data.SelectSingleNode("//Items/Abbr").InnerXml = ""
        data.Save(Path.Combine(m_Folder, "destination.xml"))
        m_Source = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "source.xml"))
        m_Destination = New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "destination.xml"))
        m_Source.Start(0)
        m_Destination.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Source.Stop()
        m_Destination.Stop()
        For Each device As OpenApiDevice.DeviceServer In m_V2Destinations.Keys
            device.Stop()
        Next
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>
    ''' The device list as the host hands it over: the source first, then the destination (opened
    ''' before, its last access stamped), or the v2 destinations where there are any. The source's
    ''' last access is sourceLastAccess, the zero date for a device never opened.
    ''' </summary>
    Private Function DeviceList(ByVal sourceLastAccess As Date) As CDeviceManagementInfoCollection
        Dim list As New CDeviceManagementInfoCollection
        For Each device As OpenApiDevice.DeviceServer In {m_Source}.Concat(If(m_V2Destinations.Count = 0, {m_Destination}, m_V2Destinations.Keys))
            Dim info As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & device.Port, .RegisterName = "stand-in " & list.Count}
            If m_V2Destinations.ContainsKey(device) Then info.SysObjectId = m_V2Destinations(device)
            info.AdminInfo.Password = ADMIN_PASSWORD
            info.AdminInfo.SavePassword = True
            For Each func As CEnumDefine.EFunction In [Enum].GetValues(GetType(CEnumDefine.EFunction)).Cast(Of CEnumDefine.EFunction).Distinct()
                info.LoadConfigList.Add(New CLoadConfig(func) With {.DoLoad = False, .LastAccessDate = If(device Is m_Source, sourceLastAccess, Date.Today)})
            Next
            list.Add(info)
        Next
        Return list
    End Function

    ''' <summary>Runs the wizard as the menu does, the host handing each device its plug-in; returns the access reports.</summary>
    Private Function RunWizard(ByVal driver As WizardDriver, ByVal sourceLastAccess As Date) As List(Of String)
        Dim wizard As New CWizardControl(DeviceList(sourceLastAccess), Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        Dim reports As New List(Of String)
        AddHandler wizard.OnGetPlugin, Sub(info As CDeviceManagementInfo, ByRef plugin As AbstractDevicePlugin)
                                           plugin = New CiOpPh20Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .CryptoKey = "bulk-copy-tests", .TargetDeviceManagementInfo = info}
                                       End Sub
        AddHandler wizard.OnDeviceAccessEvent, Sub(info, isEnd, status, msg, msg2)
                                                   If isEnd Then SyncLock reports : reports.Add(info.RegisterName & ":" & status) : End SyncLock
                                               End Sub
        Assert.True(wizard.Execute(), String.Join(",", driver.Pages) & String.Join(",", driver.Messages))
        Return reports
    End Function

    ''' <summary>The names and e-mail addresses of the one-touch entries the device holds.</summary>
    Private Shared Function AbbrNames(ByVal device As OpenApiDevice.DeviceServer) As IEnumerable(Of String)
        Dim req As New AppRequest.AppRequest("127.0.0.1:" & device.Port, 0, False, "", "", New DataModels.ExVersion With {.Major = 3, .Minor = 2})
        Dim reply As String = req.Request("AppReqGetAbbr", 0, 0, "<AppReqGetAbbr><OperatorInfo><AuthKey>" & Login(req) & "</AuthKey></OperatorInfo><AbbrListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>100</Length></OffsetRange></ObtainCondition></AbbrListCondition></AppReqGetAbbr>")
        Return Text.RegularExpressions.Regex.Matches(reply, "<Name>([^<]*)</Name>.*?<To>([^<]*)</To>").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value & " " & m.Groups(2).Value).ToList()
    End Function

    Private Shared Function Login(ByVal req As AppRequest.AppRequest) As String
        Dim reply As String = req.Request("AppReqLogin", 0, 0, "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>" & ADMIN_PASSWORD & "</Password></OperatorInfo></AppReqLogin>")
        Return Text.RegularExpressions.Regex.Match(reply, "<AuthKey>(\w+)</AuthKey>").Groups(1).Value
    End Function

    <Fact>
    Public Sub TheSourcesAddressBookIsWrittenToTheDestination()
        Using driver As New WizardDriver
            Dim reports As List(Of String) = RunWizard(driver, Date.Today)
            Assert.Equal({"SelectSourceDevicePanel", "ConnectSourceDevicePanel", "SelectDestinationDevicePanel", "ConnectDestinationDevicePanel", "WriteStartPanel", "CompleteWizardPanel"}, driver.Pages)
            ' source loaded, destination checked, destination written
            Assert.Equal({"stand-in 0:0", "stand-in 1:0", "stand-in 1:0"}, reports)
        End Using
        Assert.Equal({"Sales sales@example.com", "Support support@example.com", "Accounts accounts@example.com"}, AbbrNames(m_Destination))
    End Sub

    ''' <summary>
    ''' The host has every function read from the device: the source page lets a source pass that
    ''' the host has opened before as well as one it has never opened (no last access).
    ''' </summary>
    ''' <summary>
    ''' Destinations of the v2 device plug-ins: a 2.0 device registered as a C450 (048) and a 2.3 device
    ''' as a bizhub 750/600 (168), each on device-v23.xml with an empty address book.
    ''' </summary>
    <Fact>
    Public Sub TheSourcesAddressBookIsWrittenToV2Destinations()
        For Each destination As String() In {({"0", "1.3.6.1.4.1.18334.1.1.1.2.1.1.2.1"}), ({"3", "1.3.6.1.4.1.18334.1.1.1.2.1.3.1.2"})}
            Dim data As New Xml.XmlDocument
            data.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v23.xml"))
            data.SelectSingleNode("//Items/Abbr").InnerXml = ""
            For Each minor As Xml.XmlNode In data.SelectNodes("//SupportVersion//Minor | //Version/Minor")
                minor.InnerText = destination(0)
            Next
            Dim file As String = Path.Combine(m_Folder, "destination-v2" & destination(0) & ".xml")
            data.Save(file)
            Dim device As New OpenApiDevice.DeviceServer(file)
            device.Start(0)
            m_V2Destinations.Add(device, destination(1))
        Next
        Using driver As New WizardDriver
            Dim reports As List(Of String) = RunWizard(driver, Date.Today)
            Assert.Equal({"SelectSourceDevicePanel", "ConnectSourceDevicePanel", "SelectDestinationDevicePanel", "ConnectDestinationDevicePanel", "WriteStartPanel", "CompleteWizardPanel"}, driver.Pages)
            ' source loaded; each destination checked and written, the two at once
            Assert.Equal({"stand-in 0:0", "stand-in 1:0", "stand-in 1:0", "stand-in 2:0", "stand-in 2:0"}, reports.OrderBy(Function(report) report))
        End Using
        For Each device As OpenApiDevice.DeviceServer In m_V2Destinations.Keys
            Assert.Equal({"Sales sales@example.com", "Support support@example.com", "Accounts accounts@example.com"}, AbbrNames(device))
        Next
    End Sub

    <Fact>
    Public Sub ThePasswordAppliedToOtherDestinationsLeavesOneWithASavedPasswordAsItWas()
        ' three destinations: the first and the last without a saved password, the one between with one
        For i As Integer = 1 To 3
            Dim device As New OpenApiDevice.DeviceServer(Path.Combine(m_Folder, "destination.xml"))
            device.Start(0)
            m_V2Destinations.Add(device, "")
        Next
        Dim list As CDeviceManagementInfoCollection = DeviceList(Date.Today)
        For Each info As CDeviceManagementInfo In {list(1), list(3)}
            info.AdminInfo.SavePassword = False
            info.AdminInfo.Password = ""
        Next
        Dim wizard As New CWizardControl(list, Path.Combine(m_Folder, "AppGuiSetting.xml"), New CAppOption)
        AddHandler wizard.OnGetPlugin, Sub(info As CDeviceManagementInfo, ByRef plugin As AbstractDevicePlugin)
                                           plugin = New CiOpPh20Plugin With {.DataFolderPath = m_Folder & Path.DirectorySeparatorChar, .LogFolderPath = m_Folder, .CryptoKey = "bulk-copy-tests", .TargetDeviceManagementInfo = info}
                                       End Sub
        Using driver As New WizardDriver With {.AdminPassword = ADMIN_PASSWORD, .ApplyOther = True}
            Assert.True(wizard.Execute(), String.Join(",", driver.Pages) & String.Join(",", driver.Messages))
        End Using
        Assert.True(list(2).AdminInfo.SavePassword AndAlso list(3).AdminInfo.Password = ADMIN_PASSWORD)
    End Sub

    <Fact>
    Public Sub ASourceOpenedBeforeOrNeverPassesTheSourcePage()
        For Each lastAccess As Date In {Date.Today, New Date}
            Using driver As New WizardDriver
                RunWizard(driver, lastAccess)
                Assert.Empty(driver.Messages)
                Assert.Equal("ConnectSourceDevicePanel", driver.Pages(1))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ADestinationLockedByAnotherJobIsNotWrittenAndReportedFailed()
        Dim other As New AppRequest.AppRequest("127.0.0.1:" & m_Destination.Port, 0, False, "", "", New DataModels.ExVersion With {.Major = 3, .Minor = 2})
        other.Request("AppReqEnterDeviceLock", 0, 0, "<AppReqEnterDeviceLock><OperatorInfo><AuthKey>" & Login(other) & "</AuthKey></OperatorInfo><LockType>DownloadLock</LockType></AppReqEnterDeviceLock>")
        Using driver As New WizardDriver
            Dim reports As List(Of String) = RunWizard(driver, Date.Today)
            Assert.Equal({"stand-in 0:0", "stand-in 1:0", "stand-in 1:-3"}, reports)
        End Using
        Assert.Empty(AbbrNames(m_Destination))
    End Sub

End Class
