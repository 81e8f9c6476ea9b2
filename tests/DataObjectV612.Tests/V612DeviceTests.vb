''' <summary>A V612 device's settings as an editor copies them.</summary>
Public Class V612DeviceTests

    <Fact>
    Public Sub CopiedDeviceKeepsWindowsNetworkingOn()
        Dim device As New DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
        device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork.IsEnable = True

        Dim copied = device.Copy()

        Assert.True(copied.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork.IsEnable)
    End Sub
End Class
