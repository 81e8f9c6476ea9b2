' Converts a V2.0 device, or its device data, to V3.0. Both calls go directly to the V20toV30
' converter of the V3.0 conversion library, and its result is returned as is.
Namespace V20toV30

    Public Class CConvertDevice


        ''' <summary>
        ''' V20のCDeviceをV30のCDeviceに変換する。
        ''' </summary>
        ''' <param name="_Device">[in]変換前のデータ </param>
        ''' <returns>[out]変換後のデータ</returns>
        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV30.CDevice

            ' The whole device goes through the library converter in a single call.
            Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData

            Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
