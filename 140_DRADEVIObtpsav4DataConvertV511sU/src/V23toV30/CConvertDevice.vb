Namespace V23toV30

	''' <summary>
    ''' 	デバイス情報 　データ格納場所変換処理
	''' </summary>
	Public Class CConvertDevice

		''' <summary>
		''' Ver20　デバイス情報を、Ver30　デバイス情報に変換する。
		''' </summary>
        ''' <param name="_Device">変換元オブジェクト（v2.CDeviceクラス）</param>
        ''' <returns>変換先オブジェクト（v3.CDeviceクラス）</returns>
		Public Shared Function DeviceToV30(ByVal _Device As V2.DataObjectV23.CDevice) As V3.DataObjectV30.CDevice

			' Converts the whole V2.3 device object in one call, using the V3.0 library.
			Return V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

		End Function


		''' <summary>
		''' Ver20　デバイス情報を、Ver30　デバイス情報に変換する。（テスト工程でV23が既存データの場合）
		''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V2.CDeviceDataクラス）</param>
		''' <returns>変換先オブジェクトのインスタンス（CDeviceDataクラス）</returns>
		''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As V2.DataObjectV23.Device.CDeviceData) As V3.DataObjectV30.Device.CDeviceData

            ' Converts only the device data part. Use DeviceToV30 when the whole CDevice must be
            ' moved.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

        End Function

    End Class

End Namespace
