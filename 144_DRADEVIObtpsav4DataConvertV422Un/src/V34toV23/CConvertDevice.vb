' Hands whole-device and device-data conversion from V34 to V23 straight to the V34-to-V23
' converter of the DataConvertV34 library and adds no logic of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V34toV23

    Public Class CConvertDevice
        Public Shared Function DeviceToV23( _
            ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            ' Assigning to the function name sets the return value.
            DeviceToV23 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        Public Shared Function DataDataToV23( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData _
        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
