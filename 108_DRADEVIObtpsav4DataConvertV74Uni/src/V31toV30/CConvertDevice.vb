' Converts a whole device, or only its data part, from the V31 model to the V30 model. Both
' methods pass their argument to the v3 DataConvertV31 UnityToUnity converter and return its
' result.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' 移送処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV31.CDevice) As DataObjectV30.CDevice
            ' The complete device object is converted by the v3 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function
        ''' <summary>
        ''' Device.Data移送処理(同一バージョン)
        ''' </summary>
        ''' <param name="source">移送元データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As DataObjectV31.Device.CDeviceData) As DataObjectV30.Device.CDeviceData

            ' Only the device data part is converted by the v3 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class
End Namespace
