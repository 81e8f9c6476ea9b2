' Converts a whole V2.0 device, or its device data, to V3.22 in one delegated call each. The work
' is done by the V20toV322 CConvertDevice of the v4 DataConvertV322 library, rather than by
' chaining through V2.3 and V4.0.
Namespace V20toV322
    Public Class CConvertDevice

        Public Overloads Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Dim _DestDevice As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice

            _DestDevice = v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DeviceToV322(_Device)

            Return _DestDevice

        End Function

        Public Overloads Shared Function DataDataToV322(ByVal source As v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Dim destV30 As v4.DataObjectV322.Device.CDeviceData

            destV30 = v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DataDataToV322(source)

            Return destV30
        End Function

    End Class
End Namespace
