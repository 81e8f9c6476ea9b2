Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.SdkLibV66.PublicInterface

''' <summary>SdkLibV66 (058): its load through CLoadController against the stand-in device.</summary>
Public Class SdkLibV66Tests
    Implements IDisposable

    Private ReadOnly m_Device As New StandInDevice("device6x.xml")

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Device.Dispose()
    End Sub

    Private Function Load() As CLoadController
        Dim controller As CLoadController = Nothing
        StandInDevice.OnUiThread(Sub()
                                     controller = New CLoadController(m_Device.Folder, m_Device.Folder, "key", m_Device.DeviceInfo("12345678"), Nothing, False, False, True)
                                     controller.Execute()
                                 End Sub)
        Return controller
    End Function

    Private Shared Function Names(ByVal data As Device.CDeviceData) As String()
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

End Class
