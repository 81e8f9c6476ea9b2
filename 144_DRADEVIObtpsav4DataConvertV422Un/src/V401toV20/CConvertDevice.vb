Imports CONVERTV20_V401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20

Namespace V401toV20
    ''' <summary>
    ''' Top-level V401 to V20 conversion. Both entry points forward to
    ''' CONVERTV20_V401.CConvertDevice and add no logic of their own.
    ''' </summary>
    Public Class CConvertDevice

#Region "デバイスデータの変換"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CConvertDevice.DeviceToV20()
        '機能：V401デバイスデータからV20デバイスデータへ変換
        'メソッド
        'パラメータ：CDevice      変換元デバイスデータ
        '戻り値　：CDeviceV20     変換後デバイスデータ
        '例　　　: Dim Device As CDevice = CConvertDevice.DeviceToV20(_Device)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV401.CDevice) As v2.DataObject.CDevice
            ' The v4 and v2 prefixes resolve through the enclosing DRADEVIO.bt.psa namespace.
            Return CONVERTV20_V401.CConvertDevice.DeviceToV20(_Device)
        End Function

#End Region

#Region "Addressデータの変換"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CConvertDevice.DataDataToV20()
        '機能：V401データデータからV20データデータへ変換
        'メソッド
        'パラメータ：source 変換元データデータ
        '戻り値　：CDataDataV20   変換後データデータ
        '例　　　: Dim DataData As CDataData = CConvertDevice.DataDataToV20(source)
        '特記事項：
        '----------------------------------------------------------------------------------------------

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' Converts only the CDeviceData part of a device, not a whole CDevice.
            Return CONVERTV20_V401.CConvertDevice.DataDataToV20(source)
        End Function

#End Region

    End Class

End Namespace
