
' Two shared functions pass a V31 device, or its device data, to the converter of the same name in
' DataConvertV31 and return that V30 result as it is, adding no logic of their own.
Namespace V31toV30
    ''' <summary>
    ''' Forwards to the v3 DataConvertV31 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As Global.DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(_DeviceData)
        End Function

    End Class
End Namespace
