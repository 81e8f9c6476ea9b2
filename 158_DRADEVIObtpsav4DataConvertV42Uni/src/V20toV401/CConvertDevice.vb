' Converts a V20 device and its device data to the V401 model by forwarding each object to the
' V20-to-V401 device converter in DataConvertV401. Each method is a single call whose result is
' returned as is.
Namespace V20toV401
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
        Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice

            ' No destination is passed, so the device object comes back from the converter.
            DeviceToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DeviceToV401(_Device)

            Return DeviceToV401
        End Function


        ''' <summary>
        ''' デバイス上のデータのInterfaceを変換する
        ''' </summary>
        ''' <param name="source">変換元のデバイスデータ上の<see cref="DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData">CDeviceData</see>インスタンス</param>
        ''' <returns>戻り値(変換後のCDeviceDataインスタンス)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV401(ByVal source As bt.psa.v2.DataObject.Device.CDeviceData) As bt.psa.v4.DataObjectV401.Device.CDeviceData

            ' The device data is converted separately from the device itself, using the same
            ' one-call forwarding.
            DataDataToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.CConvertDevice.DataDataToV401(source)

            Return DataDataToV401
        End Function

    End Class
End Namespace
