
' Exposes two shared conversions from V32 device objects to their V31 counterparts. Each one
' passes its argument unchanged to the method of the same name under
' DataConvertV32.UnityToUnity.V32toV31 and returns that method's result as it is.
Namespace V32toV31
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV31(ByVal _Device As Global.DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(_Device)
        End Function

        Public Shared Function DataDataToV31(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(_DeviceData)
        End Function

    End Class
End Namespace
