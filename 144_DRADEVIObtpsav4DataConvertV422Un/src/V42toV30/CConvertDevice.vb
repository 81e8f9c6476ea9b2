' Serves as the top-level entry for converting a V42 device, or only its device data, to the V30
' model. DeviceToV30 and DataDataToV30 each forward to the same-named function in
' DataConvertV42.UnityToUnity.V42toV30.CConvertDevice, and the Nothing each starts with is always
' replaced by that result.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V42toV30

    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV42.CDevice) As DataObjectV30.CDevice
            Dim V30Device As DataObjectV30.CDevice = Nothing

            V30Device = DataConvertV42.UnityToUnity.V42toV30.CConvertDevice.DeviceToV30(_Device)

            Return V30Device
        End Function

        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DataObjectV30.Device.CDeviceData
            Dim _V30DeviceData As DataObjectV30.Device.CDeviceData = Nothing

            _V30DeviceData = DataConvertV42.UnityToUnity.V42toV30.CConvertDevice.DataDataToV30(_DeviceData)

            Return _V30DeviceData
        End Function

    End Class

End Namespace
