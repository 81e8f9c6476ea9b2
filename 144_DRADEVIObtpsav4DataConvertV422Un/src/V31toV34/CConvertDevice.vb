' Converts a v31 device object, and separately its device data, to the v34 model. Each call is
' handed unchanged to the same-named converter in the v34 library's V31toV34 namespace, and that
' converter's result is returned as is.
Imports v31_COMMON = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports v31 = DRADEVIO.bt.psa.v3
Imports v34 = DRADEVIO.bt.psa.v4

Namespace V31toV34
    Public Class CConvertDevice
        Public Shared Function DeviceToV34( _
        ByVal _Device As v31.DataObjectV31.CDevice) As v34.DataObjectV34.CDevice

            Dim objDevice As v34.DataObjectV34.CDevice = v34.DataConvertV34.UnityToUnity.V31toV34.CConvertDevice.DeviceToV34(_Device)
            Return objDevice

        End Function

        Public Shared Function DataDataToV34(ByVal source As v31.DataObjectV31.Device.CDeviceData) As v34.DataObjectV34.Device.CDeviceData

            Dim retval As v34.DataObjectV34.Device.CDeviceData = v34.DataConvertV34.UnityToUnity.V31toV34.CConvertDevice.DataDataToV34(source)
            Return retval

        End Function

    End Class
End Namespace
