' Converts whole V30 device objects and V30 device data to their V20 forms by delegating directly
' to the V30-to-V20 device converter in the V3 library. It skips the V23 intermediate step that
' the other V30-to-V20 converters here use.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV20
    ''' <summary>
    ''' デバイスオブジェクト整合性変換クラス(V30 ⇒ V20)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイスオブジェクトをV20相当に変換する
        ''' </summary>
        ''' <param name="_Device">入力デバイス部オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
            ' The result is exactly what the V3 library converter returns; nothing is added or
            ' checked here.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            ' Device data takes the same direct route as the whole device.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function
    End Class

End Namespace
