Imports DRADEVIO.bt.psa.v4.DataConvertV41
Namespace V41toV31
    ''' <summary>
    ''' V41データモデル→V31データモデルへの変換処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' V41セキュリティー機器からV31キュリティー機器へ変換する処理
        ''' </summary>
        ''' <param name="_Device">ConvertSource 変換元データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV31(ByVal _Device As DataObjectV41.CDevice) As bt.psa.v3.DataObjectV31.CDevice
            ' No destination is passed in; the V3.1 device comes back only as the return value.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.CConvertDevice.DeviceToV31(_Device)
        End Function

        ''' <summary>
        ''' V41セキュリティー機器データコレクションからV31キュリティー機器データコレクションへ変換する処理
        ''' </summary>
        ''' <param name="_DeviceData">ConvertSource 変換元データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As bt.psa.v3.DataObjectV31.Device.CDeviceData
            ' This converts only the CDeviceData part, while DeviceToV31 takes the enclosing
            ' CDevice.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.CConvertDevice.DataDataToV31(_DeviceData)
        End Function

    End Class
End Namespace
