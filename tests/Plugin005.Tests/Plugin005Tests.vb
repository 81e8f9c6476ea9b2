Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.CtrSPh10MR2Plugin
Imports DRADEVIO.bt.psa.PluginFunction
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility
Imports EFunction = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction

''' <summary>
''' Plug-ins 005 (CtrAPh10MR2) and 008 (CtrSPh10MR2), on V5.1.5s data, as the program drives them
''' (042's OpenDevice: the folders and the device's management info are set, ConfirmAdmin, then
''' GetDeviceInfoForm, whose window loads the device when it is shown), and as the function plug-ins
''' call them, against the stand-in device started in process with SdkLibV515s.Tests' device-v515s.xml.
''' </summary>
Public Class Plugin005Tests
    Implements IDisposable

    Private Const Password As String = "12345678"
    Private Const CryptoKey As String = "plugin005-tests"
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "Plugin005Tests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Device As OpenApiDevice.DeviceServer
    Private ReadOnly m_Views As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        m_Device = New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v515s.xml"))
        m_Device.Start(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each view As Form In m_Views
            view.Dispose()
        Next
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    ''' <summary>
    ''' The plug-in set up as the program sets it up for a device it opens: the address book and the users and
    ''' tracks are read, unless every function is, as 042's device list gives them (CConverter.BeanToDeviceManagement).
    ''' </summary>
    Private Function Prepare(Of T As PluginDefine.AbstractDevicePlugin)(ByVal plugin As T, Optional ByVal everyFunction As Boolean = False) As T
        plugin.DataFolderPath = m_Folder & Path.DirectorySeparatorChar
        plugin.LogFolderPath = m_Folder
        plugin.HelpFolderPath = m_Folder
        plugin.CryptoKey = CryptoKey
        plugin.MessageBoxTitle = "Plugin005Tests"
        Dim dmi As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1:" & m_Device.Port, .RegisterName = "stand-in"}
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            If everyFunction Then
                dmi.LoadConfigList.Add(New CLoadConfig(func) With {.CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) OrElse plugin.CanOperateFunction(func, dmi.SysObjectId)})
                Continue For
            End If
            Dim config As New CLoadConfig(func)
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.Address OrElse func = PluginDefine.CEnumDefine.EFunction.AuthorityGroup OrElse func = PluginDefine.CEnumDefine.EFunction.UserAuth)
            config.DoWrite = config.DoLoad
            config.LoadOption = PluginDefine.CEnumDefine.ELoadOption.FromDevice
            dmi.LoadConfigList.Add(config)
        Next
        plugin.TargetDeviceManagementInfo = dmi
        Return plugin
    End Function

    ''' <summary>Opens the device as the program does after the admin check and shows its window, which loads the device.</summary>
    Private Function Open(ByVal plugin As PluginDefine.AbstractDevicePlugin) As Form
        plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password
        Dim view As Form = Nothing
        Answering(Sub() view = plugin.GetDeviceInfoForm())
        m_Views.Add(view)
        Answering(Sub()
                      view.Show()
                      Dim until As Date = Date.Now.AddSeconds(30)
                      Do While CallByName(view, "TargetDevice", CallType.Get) Is Nothing AndAlso Date.Now < until
                          Application.DoEvents()
                      Loop
                  End Sub, AddressOf TypeAdminPassword)
        Return view
    End Function

    ''' <summary>The load asks for the administrator password in SdkLibV515s's dialog (txtPassword_No, txtPasswordConfirm_No).</summary>
    Private Shared Sub TypeAdminPassword(ByVal dialog As Form)
        For Each name As String In {"txtPassword_No", "txtPasswordConfirm_No"}
            For Each box As Control In dialog.Controls.Find(name, True)
                box.Text = Password
            Next
        Next
    End Sub

    Private Shared Function ListedNames(ByVal view As Form, ByVal nodeType As [Enum]) As IEnumerable(Of String)
        Dim list As ListView = Find(Of ListView)(ShowFunction(view, nodeType, "FDataList"), "lstData")
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(i.SubItems.Count - 1).Text).ToList()
    End Function

    <Fact>
    Public Sub FirstLoadShowsTheAddressBookUsersAndTracksInTheDeviceWindowOfEach()
        Dim viewA As Form = Open(Prepare(New CCtrAPh10MR2Plugin, everyFunction:=True))
        Dim viewS As Form = Open(Prepare(New CCtrSPh10MR2Plugin, everyFunction:=True))

        Assert.Equal({"Sales", "Support", "Accounts"}, ListedNames(viewA, CCtrAPh10MR2PluginTypes.FunctionTreeNodeType.AddressSpeedDialType))
        Assert.Equal({"alice", "bob"}, ListedNames(viewA, CCtrAPh10MR2PluginTypes.FunctionTreeNodeType.AuthUserType))
        Assert.Equal({"Office", "Lab"}, ListedNames(viewA, CCtrAPh10MR2PluginTypes.FunctionTreeNodeType.AuthAccountType))
        Assert.Equal({"Sales", "Support", "Accounts"}, ListedNames(viewS, CCtrSPh10MR2PluginTypes.FunctionTreeNodeType.AddressSpeedDialType))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordIsRefused()
        Dim plugin As CCtrAPh10MR2Plugin = Prepare(New CCtrAPh10MR2Plugin)
        Dim confirmed As Boolean = True
        Answering(Sub() confirmed = plugin.ConfirmAdmin("wrong", Nothing))
        Assert.False(confirmed)
        Answering(Sub() confirmed = plugin.ConfirmAdmin(Password, Nothing))
        Assert.True(confirmed)
    End Sub

    <Fact>
    Public Sub SavedLocalFileConvertsToV20AndToEveryOlderFormat()
        For Each plugin As PluginDefine.AbstractDevicePlugin In {Prepare(New CCtrAPh10MR2Plugin), Prepare(New CCtrSPh10MR2Plugin)}
            Dim view As Form = Open(plugin)
            Dim exported As String = Path.Combine(m_Folder, "exported.dat")
            Assert.True(DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence.CLocalFileConctol.ExportToFile(CallByName(view, "TargetDevice", CallType.Get), plugin.TargetDeviceManagementInfo, exported, CryptoKey))
            Dim saved As String = Path.Combine(m_Folder, "saved.dat")
            Assert.True(plugin.SaveLocalFile(exported, CryptoKey, saved, CryptoKey))

            Dim v2 As DRADEVIO.bt.psa.v2.DataObject.CDevice = plugin.ConvertToV2DataFormat(saved, CryptoKey)
            Assert.Equal({"alice", "bob"}, v2.DeviceDataB02.Authentication.UserCollection.Cast(Of DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
            Dim all As DRADEVIO.bt.psa.v2.DataObject.IDevice() = plugin.ConvertToAllDataFormat(saved, CryptoKey)
            ' V5.15s and the fourteen older formats, each with the device's data.
            Assert.Equal(15, all.Count(Function(d) d IsNot Nothing))
            Assert.All(all.Where(Function(d) d IsNot Nothing), Sub(d) Assert.NotNull(CallByName(d, "DeviceDataB02", CallType.Get)))
        Next
    End Sub

    <Fact>
    Public Sub BulkCopySourceTaskReadsTheDeviceForFunctionPlugin119()
        ' As function plug-in 119 runs it for the source device: the wizard hands the task its window
        ' and has the users read from the device. The task starts from the device's cache file, which
        ' the device window's load wrote.
        Dim plugin As CCtrAPh10MR2Plugin = Prepare(New CCtrAPh10MR2Plugin)
        plugin.TargetDeviceManagementInfo.LocalFileName = "stand-in.dat"
        Open(plugin)
        Dim task As PluginDefine.IExecutableTask = plugin.GetBulkCopySourceDeviceLoadTask("bulkcopy.log")
        Dim wizardWindow As New Form
        m_Views.Add(wizardWindow)
        task.Parent = wizardWindow
        Answering(Sub() task.Execute(), AddressOf TypeAdminPassword)
        Assert.True(task.ExecuteResult, task.ErrorCode.ToString())
        Assert.Equal({"alice", "bob"}, task.Device.DeviceDataB02.Authentication.UserCollection.Cast(Of DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo).Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Equal(15, task.DeviceDataList.Length)
    End Sub

    ''' <summary>A device of the list as 042's Functions menu hands it to a wizard (FDeviceManager.RunFunction).</summary>
    Private Shared Function MenuDevice(ByVal plugin As PluginDefine.AbstractDevicePlugin, ByVal modelName As String) As CDeviceManagementInfo
        Dim device As New Bean("DeviceInfoBean")
        device.SetValue("RegistrationName", modelName)
        device.SetValue("ModelName", modelName)
        Return CConverter.BeanToDeviceManagement(device, 0, plugin)
    End Function

    <Fact>
    Public Sub FunctionsMenuOffersADeviceOfEachOnlyTheWizardsItsTableAllows()
        Dim deviceA As CDeviceManagementInfo = MenuDevice(New CCtrAPh10MR2Plugin, "CtrAPh10MR2 70-series")
        Dim deviceS As CDeviceManagementInfo = MenuDevice(New CCtrSPh10MR2Plugin, "CtrSPh10MR2")
        ' Each device carries its table's answers: 005 allows the abbreviation settings and refuses the counter
        ' settings, 008 allows authentication and refuses the address book.
        Assert.True(deviceA.CanOperate(EFunction.GetAbbrSetting))
        Assert.False(deviceA.CanOperate(EFunction.GetCounterSetting))
        Assert.True(deviceS.CanOperate(EFunction.Auth))
        Assert.False(deviceS.CanOperate(EFunction.Address))
        ' Neither table allows the config file (003), bulk copy (119) or root certificates (141): no wizard offers
        ' either device, as source or as destination.
        For Each device As CDeviceManagementInfo In {deviceA, deviceS}
            Assert.False(BulkConfigFileSetting.GUI.CGuiUtility.IsSourceTargetDevice(device))
            Assert.False(BulkConfigFileSetting.GUI.CGuiUtility.IsDestinationTargetDevice(device, Nothing))
            Assert.False(BulkCopyPlus.GUI.CGuiUtility.IsSourceTargetDevice(device))
            Assert.False(BulkCopyPlus.GUI.CGuiUtility.IsDestinationTargetDevice(device, Nothing))
            Assert.False(BulkRootCertificateSetting.GUI.CGuiUtility.IsSourceTargetDevice(device))
            Assert.False(BulkRootCertificateSetting.GUI.CGuiUtility.IsDestinationTargetDevice(device, Nothing))
        Next
    End Sub

End Class
