' Converts V23 device objects to V41 by handing each object straight to the matching
' CConvertDevice method in the KoConv41 library. No field is touched here, so the result, and what
' happens on Nothing or odd input, is decided entirely by the library.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoObj41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KoConv41 = DRADEVIO.bt.psa.v4.DataConvertV41

Namespace V23toV41
    ''' <summary>
    ''' 名称：デバイス情報変換クラス<br/>
    ''' 機能：デバイス情報に関する変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' 機能：デバイス情報項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換先（DeviceV41）</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV41(ByVal _Device As KoObj23.CDevice) As KoObj41.CDevice
            ' A single hop from V23 to V41, with no intermediate version in between.
            Dim dest As KoObj41.CDevice = KoConv41.UnityToUnity.V23toV41.CConvertDevice.DeviceToV41(_Device)
            Return dest
        End Function

        ''' <summary>
        ''' 機能：デバイス範囲情報項目DeviceV23->DeviceV41への変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先（DeviceV41）</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV41(ByVal source As KoObj23.Device.CDeviceData) As KoObj41.Device.CDeviceData
            ' Device range data likewise goes through one library call, and the result is returned
            ' unchanged.
            Dim dest As KoObj41.Device.CDeviceData = KoConv41.UnityToUnity.V23toV41.CConvertDevice.DataDataToV41(source)
            Return dest
        End Function
    End Class
End Namespace
