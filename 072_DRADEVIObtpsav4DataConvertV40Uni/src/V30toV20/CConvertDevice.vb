Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V30toV20

	Public Class CConvertDevice

		''' <summary>
		''' Convert CDevice to V20 CDevice
		''' </summary>
		''' <param name="_Device">V30 CDevice</param>
		''' <returns>V20 CDevice</returns>
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

			' These six fields are copied directly with no V23 step. _Device must not be Nothing,
			' and any field not listed stays as the new V20 object leaves it.
			Dim newDevice As DRADEVIO.bt.psa.v2.DataObject.CDevice = New DRADEVIO.bt.psa.v2.DataObject.CDevice()

			' FWバージョン
			newDevice.FWVersion = _Device.FWVersion
			' IPアドレス
			newDevice.HostAddress = _Device.HostAddress
			' MACアドレス
			newDevice.MacAddress = _Device.MacAddress
			' 装置名 
			newDevice.ModelName = _Device.ModelName
			' SNMPのMIB2のドメイン名
			newDevice.SysName = _Device.SysName
			' SNMPのMIB2のオブジェクト識別子　ID
			newDevice.SysObjectId = _Device.SysObjectId

			Return newDevice

		End Function

		''' <summary>
		''' Convert CDeviceData to V20 CDeviceData
		''' </summary>
		''' <param name="source">V30 CDeviceData</param>
		''' <returns>V20 CDeviceData</returns>
		Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

			' Device data, by contrast, goes through the V23 converters in two steps.
			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tempValue)

		End Function

	End Class
End Namespace
