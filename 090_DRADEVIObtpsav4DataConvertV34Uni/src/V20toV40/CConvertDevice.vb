' Exposes v20-to-v40 device conversion by forwarding each call unchanged to the identically named
' CConvertDevice in the DataConvertV40 V20toV40 namespace. No intermediate models or state are
' involved here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports DRADEVIO.bt.psa.v2.DataObject
Imports v2DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v4DataObject = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V40Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40

Namespace V20toV40

	Public Class CConvertDevice

		''' <summary>
		''' Convert device info (v20->v40)
		''' </summary>
		Overloads Public Shared Function DeviceToV40(_Device As v2DataObject.CDevice) As v4DataObject.CDevice
			' The V40Convert alias points at a different class with the same name, so this call
			' does not recurse into itself.
			DeviceToV40 = V40Convert.CConvertDevice.DeviceToV40(_Device)
		End Function


		''' <summary>
		''' Convert device (v20->v40)
		''' </summary>
		Overloads Public Shared Function DataDataToV40(source As v2DataObject.Device.CDeviceData) As v4DataObject.Device.CDeviceData
			DataDataToV40 = V40Convert.CConvertDevice.DataDataToV40(source)

		End Function
	End Class
End Namespace
