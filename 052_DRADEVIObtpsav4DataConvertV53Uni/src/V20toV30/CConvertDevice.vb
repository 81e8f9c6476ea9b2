' Forwards version 2 to version 3 device conversions unchanged to the same-named methods of the
' version 3 library's V20toV30 converter and returns what that converter produces. Unlike the
' UserAuth converters here, neither method chains through version 2.3.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.ObjectDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV50


Namespace V20toV30

    Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV30.CDevice
            Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class

End Namespace
