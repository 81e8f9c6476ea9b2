' Converts a whole V41 device, or its device data, to V2 by forwarding to the DataConvertV41
' library's converter of the same name.
Imports CV2 = DRADEVIO.bt.psa.v2.DataObject
Imports CV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device


Namespace V41toV20
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As CV41.CDevice) As CV2.CDevice

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        Public Shared Function DataDataToV20(ByVal source As DV41.CDeviceData) As DV2.CDeviceData

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.CConvertDevice.DataDataToV20(source)

        End Function

    End Class


End Namespace
