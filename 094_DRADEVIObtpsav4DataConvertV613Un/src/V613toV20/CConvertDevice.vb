' Produces V20 device objects from V613 ones. DeviceToV20 copies identifying fields directly,
' while DataDataToV20 sends the device data through the V30 and V23 models before the V20 one.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V613toV20
	Public Class CConvertDevice

		' /*************************************************************************
		'Function       : Public Shared Function DeviceToV20(ByVal _Device As CDevice) As DataObjectV20.CDevice
		'                   
		'Return Values  : DataObjectV20.CDevice            : 
		'				  
		'Discription    : デバイス　→　V20デバイス
		'
		' ************************************************************************/
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

			' Only these six properties are set on the new V20 device, and each is copied as is,
			' with nothing validated or reformatted.
			Return New v2.DataObject.CDevice With {.FWVersion = _Device.FWVersion, _
												.HostAddress = _Device.HostAddress, _
												.MacAddress = _Device.MacAddress, _
												.ModelName = _Device.ModelName, _
												.SysName = _Device.SysName, _
												.SysObjectId = _Device.SysObjectId}

		End Function

		''' <summary>
		''' Convert DataModel to DataModelV20
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData, ByVal oAppOption As CAppOption) As v2.DataObject.Device.CDeviceData
			' oAppOption reaches only the V613-to-V30 stage. The V23-to-V20 step is a method named
			' DataDataToV23 that returns the V20 data model.
			Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V613toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
		End Function


	End Class
End Namespace
