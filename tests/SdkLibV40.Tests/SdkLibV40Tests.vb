' Runs the library's load and write controllers against an OpenApiDevice.DeviceServer built from
' device-v40.xml, and checks two data objects on their own. xUnit makes a new instance for each
' test, so the constructor starts a server and creates a fresh temp folder, and Dispose stops the
' server and deletes the folder. MakeDeviceInfo points the device info at that server's port; Load
' runs a CLoadController with it. The write test loads, edits one entry, writes it back, then
' loads again so the check is on what the server holds.
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV40.PublicInterface

''' <summary>
''' SdkLib V40 (SdkLibV34's classes on DataObjectV40) through its public controllers, as plug-in 172 calls them, against the
''' stand-in device (stubs/OpenApiDevice) started in process with this folder's device-v40.xml.
''' </summary>
Public Class SdkLibV40Tests
    Implements IDisposable

    ''' <summary>
    ''' The constructor calls Start(0) and MakeDeviceInfo builds the host address from Port
    ''' afterwards, so device info can only be made once the constructor has run.
    ''' </summary>
    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v40.xml"))
    ''' <summary>
    ''' The GUID gives each instance its own folder, so tests never share the files the controllers
    ''' leave there.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV40Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function MakeDeviceInfo(ByVal password As String) As CDeviceManagementInfo
        Dim dmi As New CDeviceManagementInfo
        dmi.HostAddress = "127.0.0.1:" & m_Device.Port
        dmi.RegisterName = "stand-in"
        dmi.AdminInfo.Password = password
        ' The address book and the users (Authority) are read from the device, nothing else.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            Dim config As New CLoadConfig(func)
            ' Functions that are not loaded still get a config with DoLoad False, so the list
            ' covers the whole enum.
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.AddressBook OrElse func = PluginDefine.CEnumDefine.EFunction.Authority)
            dmi.LoadConfigList.Add(config)
        Next
        Return dmi
    End Function

    Private Function Load(ByVal dmi As CDeviceManagementInfo) As CLoadController
        Dim lc As New CLoadController(m_Folder, m_Folder, "", dmi, Nothing, False, False, True)
        ' The tests read LastError, LoadResult and Device right after Execute returns.
        lc.Execute()
        Return lc
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndUsers()
        Dim lc As CLoadController = Load(MakeDeviceInfo("12345678"))
        Assert.Equal(CSdkSequence.ESDKLIBERROR.NO_ERROR, lc.LastError)
        Assert.True(lc.LoadResult)
        ' DeviceDataB02 holds what was read; the Registered filter leaves out entries with any
        ' other flag.
        Dim abbrs As List(Of CAbbr) = lc.Device.DeviceDataB02.Address.AbbrCollection.Cast(Of CAbbr).ToList()
        Assert.Equal({"Sales", "Support", "Accounts"}, abbrs.Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name))
        ' Index 0 comes from the unfiltered list, so this holds only while the first slot is the
        ' Sales entry.
        Assert.Equal("sales@example.com", abbrs(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim users As List(Of CUserInfo) = lc.Device.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo).ToList()
        Assert.Equal({"alice", "bob"}, users.Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim dmi As CDeviceManagementInfo = MakeDeviceInfo("12345678")
        Dim device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice = Load(dmi).Device
        ' The edit goes into DeviceData, not DeviceDataB02, and Item(1) is the slot the expected
        ' result shows renamed, second after Sales.
        Dim abbr As CAbbr = device.DeviceData.Address.AbbrCollection.Item(1)
        abbr.Name = "Service desk"
        abbr.EditFlag = CEnumDefine.EEditFlag.Modified

        ' Reusing the load's device info sends the write to the same server with the same
        ' password.
        Dim wc As New CWriteController(m_Folder, m_Folder, "", device, dmi, False, Nothing)
        wc.Execute()
        Assert.Equal(CSdkSequence.ESDKLIBERROR.NO_ERROR, wc.LastError)
        Assert.True(wc.LoadResult)

        ' A second Load with the same info reads the server's state back, so the edit is checked
        ' on the device rather than on the object just written.
        Dim names As IEnumerable(Of String) = Load(dmi).Device.DeviceDataB02.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name)
        Assert.Equal({"Sales", "Service desk", "Accounts"}, names)
    End Sub

    <Fact>
    Public Sub PackageRecordsHaveAColumnForEachHeaderName()
        Dim user As New CUserInfo
        user.AuthUserSetting.UserName = "alice"
        ' Both strings are tab-separated; equal lengths mean each header name has a column, and
        ' UserName's position in the header locates alice in the record.
        Dim header As String() = CUserInfo.GetPackageHeader().Split(ControlChars.Tab)
        Dim record As String() = user.GetPackageDataRecord().Split(ControlChars.Tab)
        Assert.Equal(header.Length, record.Length)
        Assert.Equal("alice", record(Array.IndexOf(header, "UserName")))

        Dim track As New CTrackInfo
        ' The value is set as text, and the record must carry that same text under ColorSend.
        track.TrackSetting.ColorSend.Send = "True"
        header = CTrackInfo.GetPackageHeader().Split(ControlChars.Tab)
        record = track.GetPackageDataRecord().Split(ControlChars.Tab)
        Assert.Equal(header.Length, record.Length)
        Assert.Equal("True", record(Array.IndexOf(header, "ColorSend")))
    End Sub

    <Fact>
    Public Sub SupportFlagsOfANewDeviceReadFalse()
        ' A new CSupportFunction that was never loaded must read False for each flag.
        Dim support As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.CSupportFunction
        Assert.False(support.IsSupportScan)
        Assert.False(support.IsSupportFax)
        Assert.False(support.IsSupportFax2nd)
    End Sub

End Class
