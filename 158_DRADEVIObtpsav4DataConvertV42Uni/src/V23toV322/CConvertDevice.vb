' Converts a full device object or its device data from the V23 model to the V322 model in a
' single call to V4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice. Unlike the other V322
' converters, it does not pass through a V40 intermediate.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V23toV322
''' <summary>
''' Unity to V322 Convert
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' The _Device argument is forwarded unchanged, and the V322 device returned is whatever that
    ''' converter builds.
    ''' </summary>
    Public Shared Function DeviceToV322(ByVal _Device As V2.DataObjectV23.CDevice) As V4.DataObjectV322.CDevice
        Return V4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DeviceToV322(_Device)
    End Function

    Public Shared Function DataDataToV322(ByVal source As V2.DataObjectV23.Device.CDeviceData) As V4.DataObjectV322.Device.CDeviceData
        Return V4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DataDataToV322(source)
    End Function

End Class

End Namespace
