' Exposes whole-device conversion from the v2 model to V401. It calls the V20toV401 CConvertDevice
' of DataConvertV401 once for the device object and once for its device data.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V20toV401
    Public Class CConvertDevice

        ''' <summary>Device項目</summary>
        ''' <param name="_Device">DRADEVIO.bt.psa.v2.DataObject.CDevice</param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV401.CDevice</returns>
        ''' <remarks></remarks>
        ''' <history>        
        ''' No.    日付         Name   Comment 
        ''' 001    2011-11-14    PSA    CH18対応
        ''' </history>
        Public Shared Function DeviceToV401(_Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
            Dim ret As v4.DataObjectV401.CDevice
            ' This is one direct call with no intermediate version, and the converted device is
            ' returned unchanged.
            ret = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DeviceToV401(_Device)
            Return ret
        End Function

        ''' <summary>
        ''' デバイスデータ
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV401(source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData
            Dim res As v4.DataObjectV401.Device.CDeviceData
            ' The device data is converted in a single call and returned as given, Nothing
            ' included.
            res = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DataDataToV401(source)
            Return res
        End Function

    End Class
End Namespace
