' Turns v32 device objects into v40 ones by passing each call on to the class of the same name
' under v4.DataConvertV40.UnityToUnity.V32toV40. Each method returns that class's result unchanged
' and adds no mapping of its own, so changes to the device conversion belong in that class.
Imports System.Runtime.CompilerServices
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V32toV40
    ''' <summary>
	''' デバイスデータ変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice

		''' <summary>
		''' デバイスマスタをｖ32のデータをｖ40用として作成。
		''' </summary>
		''' <param name="_Device">v3.DataObjectV32.CDeviceオブジェクト</param>
		''' <returns>v4.DataObjectV40.CDeviceオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV40(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV40.CDevice

			' There is no null check or error handling here, so whatever the delegated converter
			' does with a Nothing _Device reaches the caller directly.
			Dim objDeviceData As v4.DataObjectV40.CDevice = v4.DataConvertV40.UnityToUnity.V32toV40.CConvertDevice.DeviceToV40(_Device)
			Return objDeviceData

		End Function

		''' <summary>
		''' デバイスデータをV40に変換
		''' </summary>
		''' <param name="source">変換元データPlaceHolder型</param>
		''' <returns>デバイスデータ</returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV40(ByVal source As v3.DataObjectV32.Device.CDeviceData) As DataObjectV40.Device.CDeviceData
			Dim objDeviceData As DataObjectV40.Device.CDeviceData = v4.DataConvertV40.UnityToUnity.V32toV40.CConvertDevice.DataDataToV40(source)

			Return objDeviceData

		End Function

	End Class

End Namespace
