' Converts whole v3.2 device objects and device data to v2.0 in a single delegated call to the v3
' DataConvertV32 V32toV20 CConvertDevice. There is no staged chain here, unlike the other V32toV20
' converters alongside it.
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30

Namespace V32toV20

    Public Class CConvertDevice

        ''' <summary>DeviceデータをV20に変換します。</summary>
        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV32.CDevice) As v2.DataObject.CDevice
            Return v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            Return v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DataDataToV20(source)
        End Function

    End Class

End Namespace
