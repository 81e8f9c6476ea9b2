' Converts a whole v2.3 device, or just its device data, to v3.0 by forwarding to the same-named
' methods of the v3.0 conversion library.
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV30
    Public Class CConvertDevice

#Region "Public Method"

        ''' <summary>
        ''' Deviceデータを3.0に変換
        ''' </summary>
        ''' <param name="_Device">データを格納するDevice</param>
        ''' <returns>3.0バックアップ対象データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As Global.DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As CDevice

            ' The callee builds the complete v3.0 device, and this method returns it unchanged.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary>
        ''' CDeviceDataをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>コピーしたCDeviceData</returns>
        Public Shared Function DataDataToV30(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As Device.CDeviceData

            ' Only the device data is converted here.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        End Function

#End Region

    End Class

End Namespace
