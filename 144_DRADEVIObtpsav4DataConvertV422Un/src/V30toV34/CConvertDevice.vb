' Each shared function passes its v3 device object straight to the same-named function of
' v4.DataConvertV34.UnityToUnity.V30toV34.CConvertDevice and returns that v4 result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V30toV34
    ''' <summary>
    ''' Device変換クラス
    ''' </summary>
    Public Class CConvertDevice
        Public Shared Function DeviceToV34(ByVal _Device As v3.DataObjectV30.CDevice) As CDevice
            Return v4.DataConvertV34.UnityToUnity.V30toV34.CConvertDevice.DeviceToV34(_Device)
        End Function

        Public Shared Function DataDataToV34(ByVal source As v3.DataObjectV30.Device.CDeviceData) As Device.CDeviceData
            Return v4.DataConvertV34.UnityToUnity.V30toV34.CConvertDevice.DataDataToV34(source)
        End Function

    End Class
End Namespace
