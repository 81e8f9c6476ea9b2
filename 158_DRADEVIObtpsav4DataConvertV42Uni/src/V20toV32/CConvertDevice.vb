' Forwards whole-device and device-data conversion from the v2.0 model to v3.2 to the matching
' V20toV32 converter in V3.DataConvertV32. This class adds no stages of its own.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V20toV32
    Public Class CConvertDevice
        ''' <summary>
        ''' DeviceクラスをV3.2のオブジェクトに変換する
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice

            ' No 2.3 or 3.0 intermediate chain is built here, unlike the address and admin
            ' classes. The single delegated call does the full 2.0 to 3.2 conversion.
            Return V3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DeviceToV32(_Device)

        End Function

        ''' <summary>
        ''' CDeviceDataをV3.2のオブジェクトに変換する
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData

            Return V3.DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DataDataToV32(source)

        End Function

    End Class
End Namespace
