' Converts a V40 device object and its device data into their V32 forms; each method hands its
' argument unchanged to the same-named method of
' DataConvertV40.UnityToUnity.V40toV32.CConvertDevice and returns that result.
Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V40toV32
Public Class CConvertDevice
	''' <summary>
	''' No checks are made here, so null or partial input is handled only by the forwarded method.
	''' </summary>
	Public Shared Function DeviceToV32(ByVal _Device As v4.DataObjectV40.CDevice) As CV30.CDevice
		Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)
	End Function

	''' <summary>
	''' デバイスデータオブジェクト(v4.DataObjectV40)ー＞デバイスデータオブジェクト(v3.DataObjectV32)
	''' </summary>
	''' <param name="_DeviceData">変換元のデバイスデータ</param>
	''' <returns>変換後のデバイスデータ</returns>
	''' <remarks>V32から追加</remarks>
	Public Shared Function DataDataToV32(ByVal _DeviceData As V40.Device.CDeviceData) As CV30.Device.CDeviceData
		Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)
	End Function
End Class
End Namespace
