' Exercises the device list and the device locks through one context per test instance, whose
' document folder is unique. A list saved by one manager must be read back by a new manager on the
' same context, an encrypted export must open only with its password, and a lock held by one job
' must block other jobs until it is released.
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppUtility
Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader.proxyclass

''' <summary>042 with the data container: the device list file and the device locks.</summary>
Public Class DeviceListTests
    Private ReadOnly m_Context As New Bean("AppContext")

    Public Sub New()
        ' A fresh GUID-named folder for each instance keeps the saved lists of different tests
        ' apart.
        Dim documents As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(documents)
        m_Context.SetValue("AppSystemFolder", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Systemdata"))
        m_Context.SetValue("CoreDocumentFolder", documents)
    End Sub

    Private Function NewManager() As CDeviceListManager
        Return New CDeviceListManager(m_Context, New List(Of CPluginManifest))
    End Function

    <Fact>
    Public Sub AddedDeviceIsReadBackByANewManager()
        Dim first As CDeviceListManager = NewManager()
        Assert.Empty(first.DeviceList)
        Dim device As Bean = first.CreateNewDeviceBean()
        device.SetValue("HostAddress", "127.0.0.1")
        first.DeviceList.Add(device)
        Assert.True(first.Save())

        ' The second manager is built on the same context, so it can only see the device through
        ' what the first manager saved to the document folder.
        Dim second As CDeviceListManager = NewManager()
        Dim read As Bean = Assert.Single(second.DeviceList)
        Assert.Equal(device.GetValueAsString("Key"), read.GetValueAsString("Key"))
        Assert.Equal("127.0.0.1", read.GetValueAsString("HostAddress"))
        Assert.Equal(DRADEVIO.bt.psda.Core.DeviceManager.MainModule.MyApp.DefaultGroupName, read.GetValueAsString("GroupName"))
        Assert.Equal(CDate(device.GetValue("RegistrationDateTime")), CDate(read.GetValue("RegistrationDateTime")))
        ' The column names come back in this fixed order, and the label lookup afterwards is keyed
        ' by column name.
        Assert.Equal({"RegistrationName", "GroupName", "HostAddress", "ModelName", "LocalFileName"}, second.ItemNameList.Cast(Of String)())
        Assert.Equal("Host address", second.ItemLabelTable("HostAddress"))
    End Sub

    <Fact>
    Public Sub ListSavedWithAPasswordIsReadOnlyWithIt()
        Dim manager As CDeviceListManager = NewManager()
        manager.DeviceList.Add(manager.CreateNewDeviceBean())
        Dim exported As String = Path.Combine(m_Context.GetValueAsString("CoreDocumentFolder"), "export.bin")
        Assert.True(manager.SaveAsWithCrypto(exported, "secret"))
        Assert.Single(manager.LoadFromWithCrypto(exported, "secret"))
        ' A wrong password is expected to give Nothing, not an empty list or an exception.
        Assert.Null(manager.LoadFromWithCrypto(exported, "other"))
    End Sub

    <Fact>
    Public Sub LockedDeviceCanBeTakenByAnotherJobOnlyAfterUnlock()
        Dim locks As New CDeviceLockManager(m_Context)
        Dim lockObject As Bean = locks.GetLockObject()
        lockObject.SetValue("Key", "20240101000000000001")
        lockObject.SetValue("JobID", CJobUtility.GetJobID())
        ' The asserts below rely on each GetJobID call returning a new ID, so otherJob differs
        ' from the job that takes the lock.
        Dim otherJob As String = CJobUtility.GetJobID()
        Assert.True(locks.LockDevice(lockObject))
        Assert.True(locks.CanEdit(lockObject.GetValueAsString("JobID"), "20240101000000000001"))
        Assert.False(locks.CanEdit(otherJob, "20240101000000000001"))
        Assert.True(locks.UnlockDevice(lockObject))
        Assert.True(locks.CanEdit(otherJob, "20240101000000000001"))
    End Sub
End Class
