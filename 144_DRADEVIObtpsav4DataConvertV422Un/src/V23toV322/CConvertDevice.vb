' Converts whole device data from V23 to V322. Unlike the other converters in this namespace, it
' does not chain through V40. Both methods forward directly to the V23toV322 converter in the
' DataConvertV322 library and return its result unchanged.
Namespace V23toV322
    Public Class CConvertDevice

#Region "外部公開メソッド"

        '''***************************************************************
        ''' <summary>
		''' 機器データを変換する
        ''' </summary>
		''' <param name="_Device">機器データ</param>
        ''' <remarks></remarks>
        '''***************************************************************
		Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            ' The fully qualified name points into DataConvertV322, not to this class, so this is
            ' not a recursive call.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DeviceToV322(_Device)
            Return rsust

		End Function

		''' <summary>
		''' 機器データを変換する
		''' </summary>
        ''' <param name="source">機器データ[DataData]</param>
		''' <remarks></remarks>
		Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData

			Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
			' The device data part goes to the same external converter class, so it also skips the
			' V40 step.
			rsust = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V23toV322.CConvertDevice.DataDataToV322(source)
			Return rsust

		End Function

#End Region

    End Class
End Namespace
