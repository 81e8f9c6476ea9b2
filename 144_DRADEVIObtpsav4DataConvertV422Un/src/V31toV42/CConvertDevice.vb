' Entry points for copying a whole V3.1 device, or only its device data, into V4.2 objects. Both
' calls are forwarded to the same-named class in DataConvertV42.UnityToUnity.V31toV42, and its
' result is returned unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31


Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Namespace V31toV42
    Public Class CConvertDevice

        ''' <summary>
        ''' Device空間コピー
        ''' </summary>
        ''' <param name="_Device">デバイス設定ファイル</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            ' Converts the full CDevice. The caller supplies no destination object, so the V4.2
            ' device comes only from the delegated call.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.CConvertDevice.DeviceToV42(_Device)
        End Function

        ''' <summary>
        ''' MFPアドレス帳コピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV42(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            ' Works on a CDeviceData rather than the whole CDevice, and returns only what the
            ' delegated DataDataToV42 produces.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.CConvertDevice.DataDataToV42(source)
        End Function

    End Class

End Namespace
