Namespace Global.DRADEVIO.bt.psa.v3.Plugin.PelveTo.MainControl
    ''' <summary>
    ''' The plugin's local files of a device.
    ''' </summary>
    Public Class CLocalFileConctol

        ''' <summary>
        ''' Saves the device's data, encrypted with the crypto key, as the cache file of the device
        ''' (DeviceDataB02, the device's state; DeviceData and DeviceDataB01 are not kept, as in
        ''' the SdkLibs' cache containers). The device itself is left as it was.
        ''' </summary>
        Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                ByVal device As v3.DataObjectV32.CDevice, _
                                                ByVal cacheFileName As String, _
                                                ByVal cryptoKey As String) As Boolean
            Dim cache As v3.DataObjectV32.CDevice = device.Copy()
            cache.DeviceData = New v3.DataObjectV32.Device.CDeviceData
            cache.DeviceDataB01 = New v3.DataObjectV32.Device.CDeviceData
            Return v2.Library.FileUtility.CXmlUtility.SaveWithAES(cacheFileName, cache, cryptoKey, "DRADEVIO.PSA")
        End Function

    End Class
End Namespace
