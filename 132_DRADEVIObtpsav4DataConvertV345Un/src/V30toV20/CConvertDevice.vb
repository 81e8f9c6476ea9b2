' Exposes whole-device V3.0-to-V2.0 conversion by forwarding to the same-named converter in the
' V3.0 library.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV20
    ''' <summary>
    ''' CDeviceクラス、その関係オブジェクトのバージョン変換機能を有する
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Unlike the element converters, this step has no V2.3 hop.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As DataObject.CDevice
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function
        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As DataObject.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function

    End Class
End Namespace
