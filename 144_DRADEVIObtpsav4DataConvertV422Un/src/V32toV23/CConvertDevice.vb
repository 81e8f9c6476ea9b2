' Exposes whole-device conversion from V32 to V23 by forwarding each call unchanged to the
' matching CConvertDevice method of DataConvertV32 (imported as DataConvertV322). This code has no
' V30 step.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV422=DRADEVIO.bt.psa.v4.DataConvertV422
Imports DataConvertV322=DRADEVIO.bt.psa.v3.DataConvertV32
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V32toV23

Public Class CConvertDevice
    Public Shared Function DeviceToV23(ByVal _Device As DataObjectV32.CDevice) As DataObjectV23.CDevice
        Return DataConvertV322.UnityToUnity.V32toV23.CConvertDevice.DeviceToV23(_Device)
    End Function

    ''' <summary>
    ''' Converts only the device data part, not the full device.
    ''' </summary>
    Public Shared Function DataDataToV23(ByVal source As DataObjectV32.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
        Return DataConvertV322.UnityToUnity.V32toV23.CConvertDevice.DataDataToV23(source)
    End Function
End Class
End Namespace
