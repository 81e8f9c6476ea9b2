' Converts a v2.0 device and its device data to v3.0 by handing each straight to the
' DataConvertV30 library's V20toV30 converter, without the separate v2.3 stage that the
' neighbouring converters use.
Option Strict On
Option Explicit On


Namespace V20toV30

Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)

        End Function
        Public Shared Function DataDataToV30(ByVal source As bt.psa.v2.DataObject.Device.CDeviceData) As bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function


    End Class

End Namespace
