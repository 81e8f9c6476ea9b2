' Converts a whole V20 device, and separately its device data, to V40. Each object is handed in
' one call to the V20-to-V40 device converter in the DataConvertV40 namespace, instead of being
' chained through version steps as the address and admin converters here are.
Imports CONV40 = DRADEVIO.bt.psa.v4.DataConvertV40
Imports DO_V20 = DRADEVIO.bt.psa.v2.DataObject
Imports DO_V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40
    ''' <summary>
    ''' デバイス基本情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報を変換する
        ''' </summary>
        ''' <param name="_Device">変換元のデバイス情報</param>
        ''' <returns>戻り値(変換後のデバイス情報)</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV40(ByVal _Device As DO_V20.CDevice) As DO_V40.CDevice

            ' The source device is passed on as is, and the returned V40 device is the result.
            DeviceToV40 = CONV40.UnityToUnity.V20toV40.CConvertDevice.DeviceToV40(_Device)

            Return DeviceToV40
        End Function

        ''' <summary>
        ''' デバイス上のデータのInterfaceを変換する
        ''' </summary>
        ''' <param name="source">変換元のデバイスデータ上の<see cref="DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData">CDeviceData</see>インスタンス</param>
        ''' <returns>戻り値(変換後のCDeviceDataインスタンス)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV40(ByVal source As DO_V20.Device.CDeviceData) As DO_V40.Device.CDeviceData

            ' The device data object uses the same one-call delegation.
            DataDataToV40 = CONV40.UnityToUnity.V20toV40.CConvertDevice.DataDataToV40(source)

            Return DataDataToV40
        End Function

    End Class
End Namespace
