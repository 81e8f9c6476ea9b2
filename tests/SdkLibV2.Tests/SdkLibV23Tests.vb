Imports System.Windows.Forms
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.SdkLibV23.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLibV23.PublicInterface

''' <summary>
''' SdkLib V23 (part 133) through its public controllers, as plug-in 168 calls them, against the
''' stand-in device (stubs/OpenApiDevice) started in process with this folder's device-v23.xml.
''' </summary>
Public Class SdkLibV23Tests
    Implements IDisposable

    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v23.xml"))
    ' With its separator: the SdkLib appends "\WsdlCache" and file names to it.
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV23Tests" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

    Public Sub New()
        m_Device.Start(0)
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Stop()
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function MakeDeviceInfo(ByVal password As String, Optional ByVal admin As Boolean = False) As CDeviceManagementInfo
        Dim dmi As New CDeviceManagementInfo
        dmi.HostAddress = "127.0.0.1:" & m_Device.Port
        dmi.RegisterName = "stand-in"
        dmi.AdminInfo.Password = password
        ' The address book and the users (Authentication) are read from the device, with admin also
        ' the general settings, nothing else.
        For Each func As PluginDefine.CEnumDefine.EFunction In [Enum].GetValues(GetType(PluginDefine.CEnumDefine.EFunction)).Cast(Of PluginDefine.CEnumDefine.EFunction).Distinct()
            Dim config As New CLoadConfig(func)
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.Address OrElse func = PluginDefine.CEnumDefine.EFunction.Authentication _
                             OrElse (admin AndAlso func = PluginDefine.CEnumDefine.EFunction.一般))
            dmi.LoadConfigList.Add(config)
        Next
        Return dmi
    End Function

    Private Function Load(ByVal dmi As CDeviceManagementInfo) As CLoadController
        Dim lc As New CLoadController(m_Folder, m_Folder, "", dmi, Nothing, False, False, True)
        lc.Execute()
        Return lc
    End Function

    <Fact>
    Public Sub LoadFillsTheDeviceWithTheAddressBookAndUsers()
        Dim lc As CLoadController = Load(MakeDeviceInfo("12345678"))
        Assert.Equal(CSdkSequence.ESDKLIBERROR.NO_ERROR, lc.LastError)
        Assert.True(lc.LoadResult)
        Dim abbrs As List(Of CAbbr) = lc.Device.DeviceDataB02.Address.AbbrCollection.Cast(Of CAbbr).ToList()
        Assert.Equal({"Sales", "Support", "Accounts"}, abbrs.Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name))
        Assert.Equal("sales@example.com", abbrs(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim users As List(Of CUserInfo) = lc.Device.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo).ToList()
        ' The load reads all users, the public user among them.
        Assert.Equal({"alice", "Public", "bob"}, users.Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordEndsInALoginErrorWithTheDevicesFault()
        ' The device refuses the login; the sequence asks for the administrator password (answered
        ' with OK as it stands, as a user would) and logs in once more.
        Dim asked As New List(Of String)
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If form.AcceptButton IsNot Nothing AndAlso form.Visible Then
                                            asked.Add(form.Name)
                                            form.AcceptButton.PerformClick()
                                        End If
                                    Next
                                End Sub
        answer.Start()
        Dim lc As CLoadController = Load(MakeDeviceInfo("wrong"))
        answer.Stop()

        Assert.False(lc.LoadResult)
        Assert.Equal(CSdkSequence.ESDKLIBERROR.LOGIN, lc.LastError)
        Assert.Equal({"AdminPasswordInputView"}, asked)
        ' The fault the device answered is read with Get_LastOpenAPIError (logged with its error code).
        Assert.Contains(Directory.GetFiles(m_Folder, "*.log"), Function(f) File.ReadAllText(f).Contains("GetLastOpenApiErrorWithErrorCode"))
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim dmi As CDeviceManagementInfo = MakeDeviceInfo("12345678")
        Dim device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = Load(dmi).Device
        ' The data as loaded, which the write compares with the device's (as the plug-ins' load controls keep it).
        device.DeviceDataB01 = device.DeviceDataB02.Copy
        Dim abbr As CAbbr = device.DeviceData.Address.AbbrCollection.Item(1)
        abbr.Name = "Service desk"
        abbr.EditFlag = CEnumDefine.EEditFlag.Modified

        Dim wc As New CWriteController(m_Folder, m_Folder, "", device, dmi, False, Nothing)
        wc.Execute()
        Assert.Equal(CSdkSequence.ESDKLIBERROR.NO_ERROR, wc.LastError)
        Assert.True(wc.LoadResult)

        Dim names As IEnumerable(Of String) = Load(dmi).Device.DeviceDataB02.Address.AbbrCollection.Cast(Of CAbbr).Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name)
        Assert.Equal({"Sales", "Service desk", "Accounts"}, names)
    End Sub

    <Fact>
    Public Sub SnmpWriteGoesThroughWhenTheDeviceHasNoSnmpV3Users()
        ' The device answers the SNMP setting without any SNMPv3 user; the write asks the user list
        ' whether a password is set.
        Dim dmi As CDeviceManagementInfo = MakeDeviceInfo("12345678", True)
        Dim device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = Load(dmi).Device
        device.DeviceDataB01 = device.DeviceDataB02.Copy
        device.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp.UdpPortNo = "1161"

        Dim wc As New CWriteController(m_Folder, m_Folder, "", device, dmi, False, Nothing)
        wc.Execute()
        Assert.Equal(CSdkSequence.ESDKLIBERROR.NO_ERROR, wc.LastError)
        Assert.True(wc.LoadResult)
    End Sub

End Class
