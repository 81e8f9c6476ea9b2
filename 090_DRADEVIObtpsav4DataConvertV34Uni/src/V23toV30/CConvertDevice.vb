' Converts a whole version 2.3 device, or only its device data, to version 3.0. Each method passes
' its argument directly to the same-named method of CConvertDevice in the v3 DataConvertV30
' V23toV30 converter and returns that result unchanged.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30
    ''' <summary>
    ''' Only Shared forwarding methods appear here, so no instance or state is involved.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceに変換する
        ''' </summary>
        ''' <param name="_Device">Deviceクラス</param>
        ''' <returns>Deviceクラス</returns>
        Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary>
        ''' DeviceDataをV30へ変換
        ''' </summary>
        ''' <param name="source">変換元（V23）CDeviceData</param>
        ''' <returns>変換後（V30）CDeviceData</returns>
        Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData


            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class
End Namespace
