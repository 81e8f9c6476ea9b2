Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20
    ''' <summary>
    ''' デバイス情報を扱うオブジェクトの互換変換を行うクラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice オブジェクトを2.0用に変換する
        ''' </summary>
        ''' <param name="_Device">変換元の CDevice オブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks>機能i-Option_Smart/Pro用</remarks>
        Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As CDevice
            ' Unlike the other converters here, this is a single direct call to the v3 V30-to-V20
            ' converter with no V23 step. Its result and its Nothing handling are exactly those of
            ' that call.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        ''' <summary>
        ''' CDeviceData オブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元の CDeviceData オブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            ' This uses the same direct delegation as DeviceToV20.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)

        End Function



    End Class
End Namespace
