' Exposes whole-device conversion from the v2 model to V40. It calls the V20toV40 CConvertDevice
' of the DataConvertV40 library once for the device object and once for its device data.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV40
    Public Class CConvertDevice

        ''' <summary>Device項目</summary>
        ''' <param name="_Device">DRADEVIO.bt.psa.v2.DataObject.CDevice</param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV40.CDevice</returns>
        ''' <remarks></remarks>
        ''' <history>        
        ''' No.    日付         Name   Comment 
        ''' 001    2011-11-14    PSA    CH18対応
        ''' </history>
        Public Shared Function DeviceToV40(_Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
            Dim ret As v4.DataObjectV40.CDevice
            ' This is a single direct call. Unlike the item converters, it builds no V23 or V30
            ' intermediate, and the result is returned unchanged.
            ret = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DeviceToV40(_Device)
            Return ret
        End Function

        ''' <summary>
        ''' デバイスデータ
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV40(source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
            Dim res As v4.DataObjectV40.Device.CDeviceData
            ' The device data is converted in one call and returned as given, Nothing included.
            res = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40.CConvertDevice.DataDataToV40(source)
            Return res
        End Function

    End Class
End Namespace
