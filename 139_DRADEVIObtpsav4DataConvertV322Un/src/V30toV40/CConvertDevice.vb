' Converts a whole V30 device, or only its device data, into V40 objects. Both methods forward to
' CConvertDevice under DataConvertV40.UnityToUnity and return what it returns, so null and failure
' handling belong to that target.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V30toV40
''' <summary>
''' v30オブジェクト（インスタンス）をv40オブジェクト（インスタンス）に変換するクラスの定義
''' </summary>
Public Class CConvertDevice

    Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DeviceToV40(_Device)
    End Function

    Public Overloads Shared Function DataDataToV40(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.CConvertDevice.DataDataToV40(source)
    End Function

End Class
End Namespace
