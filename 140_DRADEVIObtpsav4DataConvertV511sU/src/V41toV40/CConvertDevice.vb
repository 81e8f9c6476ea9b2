' Converts a whole DataObjectV41 device, or just its device data, into the DataObjectV40 forms. It
' forwards each call to the same-named methods in
' DataConvertV41.UnityToUnity.V41toV40.CConvertDevice and returns their results unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V41toV40

    Public Class CConvertDevice

        Public Shared Function DeviceToV40 _
        (ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As CDevice

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.CConvertDevice.DeviceToV40(_Device)

        End Function


        Public Shared Function DataDataToV40 _
       (ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData) As CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.CConvertDevice.DataDataToV40(_DeviceData)
        End Function

    End Class


End Namespace
