' Converts a whole v2.0 device, or just its device data, to v4.0 in a single call to the V20toV40
' CConvertDevice of the DataConvertV40 namespace, rather than chaining stages as the other
' converters here do.
Namespace V20toV40

    Public Class CConvertDevice


        Public Shared Function DeviceToV40(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV40.CDevice
            Dim dev40 As v4.DataObjectV40.CDevice = v4.DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DeviceToV40(_Device)

            Return dev40

        End Function


        Public Shared Function DataDataToV40(ByVal source As v2.DataObject.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData

            Dim dev40 As v4.DataObjectV40.Device.CDeviceData = v4.DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DataDataToV40(source)

            Return dev40
        End Function

    End Class

End Namespace
