' Provides V23 conversion of a whole V34 device and of its device data by forwarding each call to
' the matching method of the V34toV23 converter under DataConvertV34. This class holds no
' conversion logic, so how the result is built, including the handling of Nothing input, is
' decided by the called methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV30
Imports v34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV23
    ''' <summary>
    ''' UnityオブジェクトV3.4からV2.3へのコンバートを行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceをV2にコンバートする
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As v34.CDevice) As v2.DataObjectV23.CDevice

            ' The argument is passed on unchanged, and the V23 device from the DataConvertV34
            ' converter is returned as is.
            Return DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DeviceToV23(_Device)

        End Function

        ''' <summary>
        ''' ユーティリティ用のデータオブジェクトをV23に変換する
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal source As v34.Device.CDeviceData) _
                                             As v2.DataObjectV23.Device.CDeviceData
            ' Also a direct forward: the device data is converted entirely by the DataConvertV34
            ' converter.
            Return DataConvertV34.UnityToUnity.V34toV23.CConvertDevice.DataDataToV23(source)
        End Function

    End Class
End Namespace
