' Converts a whole V40 device, or only its device data, to V32 by forwarding to the CConvertDevice
' converter in the v4 V40 conversion library.
Namespace V40toV32
Public Class CConvertDevice
	Public Shared Function DeviceToV32(ByVal _Device As DataObjectV40.CDevice) As v3.DataObjectV32.CDevice
		Return v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)
	End Function

	Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV40.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData
		Return v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)
	End Function

End Class
End Namespace
