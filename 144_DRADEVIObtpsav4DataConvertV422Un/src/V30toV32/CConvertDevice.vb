
' Converts a full v3.0 device, or just its device data, to the v3.2 model by calling
' DataConvertV32.
Namespace V30toV32
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns the target's v3.2 CDevice unchanged.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As Global.DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice.DeviceToV32(_Device)
        End Function

        ''' <summary>
        ''' Converts only the CDeviceData part. The name DataDataToV32 matches the method it calls.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice.DataDataToV32(source)
        End Function

    End Class
End Namespace
