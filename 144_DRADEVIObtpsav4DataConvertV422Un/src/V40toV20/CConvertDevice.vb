' Converts a whole V40 device object, or just its device-data part, into the v2 DataObject model
' by forwarding to DataConvertV40's V40toV20 CConvertDevice. Neither function holds state or
' checks its argument.
Option Strict On

Namespace V40toV20
    ''' <summary>
    ''' CDeviceからv2系CDeviceへ変換するクラス
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' DeviceからDeviceオブジェクトへ変換
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>v2系デバイスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV40.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' The new v2 device comes entirely from the library. No destination is passed in, so
            ' the caller gets the result only through the return value.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.CDevice = DataConvertV40.UnityToUnity.V40toV20.CConvertDevice.DeviceToV20(_Device)
            Return objReturn
        End Function

        ''' <summary>
        ''' CDeviceDataをCDeviceDataに変換
        ''' </summary>
        ''' <param name="source">変換前CDeviceData</param>
        ''' <returns>変換後CDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData = DataConvertV40.UnityToUnity.V40toV20.CConvertDevice.DataDataToV20(source)
            Return objReturn
        End Function
    End Class
End Namespace
