' Entry points for moving a whole v2.3 device, or only its device data, to v3.4. Both hand the
' object straight to the UnityToUnity.V23toV34 converter in the DataConvertV34 library and return
' its result. The stepwise v2.3-to-v3.0-to-v3.4 converters in this namespace are not called here.
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV4_V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataConvertV4_V34 = DRADEVIO.bt.psa.v4.DataConvertV34
Namespace V23toV34
    ''' <summary>
    ''' デバイスデータコンバートクラス ( Ver.2.3 --> Ver.3.4 )
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイス情報を最新バージョンへコンバートする。(2.3 → 3.4)
        ''' </summary>
        ''' <param name="_Device">コンバート元デバイス情報</param>
        ''' <returns>最新バージョンコンバート後デバイス情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV34(ByVal _Device As DataObjectV2_V23.CDevice) As DataObjectV4_V34.CDevice

            'デバイスデータをコンバート
            Return DataConvertV4_V34.UnityToUnity.V23toV34.CConvertDevice.DeviceToV34(_Device)

        End Function
        ''' <summary>
        ''' デバイスデータを最新バージョンへコンバートする。(2.3 → 3.4)
        ''' </summary>
        ''' <param name="source">コンバート元デバイスデータ</param>
        ''' <returns>最新バージョンコンバート後デバイスデータ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV34(ByVal source As DataObjectV2_V23.Device.CDeviceData) As DataObjectV4_V34.Device.CDeviceData

            ' Device data on its own, without the surrounding device, goes through the same
            ' library's DataDataToV34, and its result is returned unchanged.
            Return DataConvertV4_V34.UnityToUnity.V23toV34.CConvertDevice.DataDataToV34(source)

        End Function

    End Class
End Namespace
