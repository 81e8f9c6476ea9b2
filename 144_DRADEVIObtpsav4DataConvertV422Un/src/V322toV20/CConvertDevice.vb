' Forwards whole-device conversion from the v3.22 objects aliased PS3 to the v2.0 objects aliased
' PS2. DeviceToV20 converts a CDevice and DataDataToV20 its CDeviceData, each by calling the
' same-named method of CConvertDevice in the Conv322 namespace.
Option Explicit On
Option Strict On

Imports PS3 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports PS2 = DRADEVIO.bt.psa.v2.DataObject
Imports Conv322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20


Namespace V322toV20

    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As PS3.CDevice) As PS2.CDevice
            Dim _DeviceV20 As PS2.CDevice

            _DeviceV20 = Conv322.CConvertDevice.DeviceToV20(_Device)

            Return _DeviceV20

        End Function

        Public Shared Function DataDataToV20(ByVal source As PS3.Device.CDeviceData) As PS2.Device.CDeviceData

            Dim dest As PS2.Device.CDeviceData = Conv322.CConvertDevice.DataDataToV20(source)

            Return dest

        End Function


    End Class

End Namespace
