' Converts a V2.0 device object, or its device data, to the V3.0 model. Both methods hand the work
' directly to the matching methods of the DataConvertV30 V20toV30 converter and return their
' results unchanged, with no V2.3 intermediate step here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30
    ' 機能：V2.0装置オブジェクトをV3.0へ変換するクラス
    ''' <summary>
    ''' V2.0装置オブジェクトをV3.0へ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ' 機能：V2.0装置オブジェクトをV3.0装置にして返す
        '
        ' 返値：V3.0装置オブジェクト
        '
        ' 機能説明：V2.0装置オブジェクトをV3.0装置オブジェクトへ変換して返す
        ''' <summary>
        ''' CDeviceオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        Public Shared Function DeviceToV30(ByVal _Device As DataObject.CDevice) As DataObjectV30.CDevice
            ' The whole device conversion, including any handling of its parts, happens in the
            ' DataConvertV30 converter. This method only forwards the argument.
            Return DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        ' 機能：オブジェクトをV2.0型からV3.0型へ変換する
        '
        ' 返値：変換先オブジェクト
        '
        ' 機能説明：オブジェクトをV2.0型からV3.0型へ変換する
        ''' <summary>
        ''' CDeviceDataオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function DataDataToV30(ByVal source As DataObject.Device.CDeviceData) As DataObjectV30.Device.CDeviceData
            ' V3.0オブジェクトを作成し、データをコピー
            Return (DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source))
        End Function
    End Class
End Namespace
