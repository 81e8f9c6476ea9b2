Imports System.Windows.Forms
Imports PluginDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV322.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV322.PublicInterface

''' <summary>
''' SdkLib V322 (part 107) through its public controllers, as the device plug-ins call them,
''' against the stand-in device (stubs/OpenApiDevice) started in process with the data of
''' SdkLibV34.Tests (device-v34.xml).
''' </summary>
Public Class SdkLibV322Tests
    Implements IDisposable

    ''' <summary>
    ''' The data file is looked up in the test output directory, so device-v34.xml has to be present
    ''' there when the tests run.
    ''' </summary>
    Private ReadOnly m_Device As New OpenApiDevice.DeviceServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v34.xml"))
    ''' <summary>
    ''' The type name plus a GUID written without dashes keeps each instance's folder apart; no
    ''' trailing separator is appended here.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "SdkLibV322Tests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Port 0 is passed, and MakeDeviceInfo reads the port in use from m_Device.Port, so the
        ' device has to be started before any device info is built.
        m_Device.Start(0)
        ' Created up front because Dispose deletes it without checking, and Directory.Delete
        ' throws on a folder that does not exist.
        Directory.CreateDirectory(m_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The device is stopped first; the recursive delete then removes the logs and whatever
        ' else the controllers wrote to the folder.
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
            ' Distinct drops enum members that share a value, so no function gets two CLoadConfig
            ' entries.
            Dim config As New CLoadConfig(func)
            config.DoLoad = (func = PluginDefine.CEnumDefine.EFunction.AddressBook OrElse func = PluginDefine.CEnumDefine.EFunction.Authority)
            dmi.LoadConfigList.Add(config)
        Next
        Return dmi
    End Function

    Private Function Load(ByVal dmi As CDeviceManagementInfo) As CLoadController
        ' The test folder goes in as both folder arguments. Callers read LastError, LoadResult and
        ' Device as soon as Execute returns.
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
        ' Only entries flagged Registered are compared, in collection order, so slots with any
        ' other flag do not count.
        Assert.Equal({"Sales", "Support", "Accounts"}, abbrs.Where(Function(a) a.EditFlag = CEnumDefine.EEditFlag.Registered).Select(Function(a) a.Name))
        ' abbrs(0) indexes the unfiltered list, so this holds only while Sales is the first entry
        ' in the collection.
        Assert.Equal("sales@example.com", abbrs(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim users As List(Of CUserInfo) = lc.Device.DeviceDataB02.Authentication.UserCollection.Cast(Of CUserInfo).ToList()
        Assert.Equal({"alice", "bob"}, users.Select(Function(u) u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordEndsInALoginErrorAfterThePasswordDialog()
        ' The device refuses the login; the sequence asks for the administrator password again
        ' (answered with OK as it stands, as a user would) and logs in once more.
        Dim asked As New List(Of String)
        ' The Windows Forms timer ticks on this thread's message loop, so it can fire only while
        ' something pumps messages, such as a dialog the load shows.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    ' ToList takes a snapshot first, because clicking OK can close
                                    ' a form and change OpenForms while the loop runs.
                                    For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' A form is recorded and clicked only while it is visible
                                        ' and has an AcceptButton. A dialog that stayed open after
                                        ' the click would be recorded again on the next tick and
                                        ' fail the assertion below.
                                        If form.AcceptButton IsNot Nothing AndAlso form.Visible Then
                                            asked.Add(form.Name)
                                            form.AcceptButton.PerformClick()
                                        End If
                                    Next
                                End Sub
        answer.Start()
        Dim lc As CLoadController = Load(MakeDeviceInfo("wrong"))
        ' Stopped right after the load, so no tick can click a form in a later test.
        answer.Stop()

        Assert.False(lc.LoadResult)
        Assert.Equal(CSdkSequence.ESDKLIBERROR.LOGIN, lc.LastError)
        ' Exactly one name: a second prompt, or any other dialog with a default button, would make
        ' this fail.
        Assert.Equal({"AdminPasswordInputView"}, asked)
    End Sub

    <Fact>
    Public Sub WriteLeavesTheChangedEntryOnTheDevice()
        Dim dmi As CDeviceManagementInfo = MakeDeviceInfo("12345678")
        Dim device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice = Load(dmi).Device
        ' Item(1) is the second entry, Support in the loaded data. The edit goes to DeviceData,
        ' while the tests read the device's values from DeviceDataB02.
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
    Public Sub ChangedUserListLeavesTheLoadedUsersCardDataAlone()
        ' Built in memory without the device: the same user, AuthNo 1 with card data "Exist", is
        ' added as a separate object to both DeviceData and DeviceDataB02.
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
        For Each data As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData In {device.DeviceData, device.DeviceDataB02}
            Dim user As New CUserInfo
            user.AuthUserSetting.AuthNo = "1"
            user.AuthUserSetting.CardAuthData = "Exist"
            data.Authentication.UserCollection.Add(user)
        Next
        ' Only the DeviceData copy is flagged Modified. The DeviceDataB02 copy keeps whatever flag
        ' a new CUserInfo has.
        device.DeviceData.Authentication.UserCollection(0).EditFlag = CEnumDefine.EEditFlag.Modified

        ' The returned list is ignored; the test only checks what building it does to
        ' DeviceDataB02.
        DRADEVIO.bt.psa.v4.SdkLibV322.Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(device)

        Assert.Equal("Exist", device.DeviceDataB02.Authentication.UserCollection(0).AuthUserSetting.CardAuthData)
    End Sub

End Class
