' Exposes V3.2-to-V2.3 conversion of a whole device and of its device data. Both calls are
' forwarded to the same-named methods in v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.
' No V3.0 stage is called here, and the results are returned unchanged.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V32toV23
Public Class CConvertDevice
    ''' <summary>
    ''' デバイスのデータを変換 32 →23
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        ' The result comes entirely from the V3.2-to-V2.3 device converter; nothing is added or
        ' changed in this method.
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DeviceToV23(_Device)
        Return V23Value
    End Function

    ''' <summary>
    ''' デバイスのデータを変換 32 →23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
        ' The device data conversion is forwarded in the same way.
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = v3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DataDataToV23(source)
        Return V23Value
    End Function

End Class
End Namespace
