' Builds V53 device objects from V20 ones. DevicetoV53 copies five identity fields directly, while
' DataDatatoV53 converts the device data through V23 and V30 before the V30toV53 step.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V20toV53.Common.CCommon
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV53
	Public Class CConvertDevice
		Public Shared Function DevicetoV53(_Device As DataObjectV2.CDevice) As DataObjectV53.CDevice
			Dim _result As New DataObjectV53.CDevice()
			' Fields not copied here keep whatever the V53 CDevice constructor gives them.
			_result.FWVersion = _Device.FWVersion
			_result.HostAddress = _Device.HostAddress
			_result.MacAddress = _Device.MacAddress
			_result.ModelName = _Device.ModelName
			_result.SysName = _Device.SysName
			Return _result

		End Function
		Public Shared Function DataDatatoV53(source As DataObjectV2.Device.CDeviceData, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim V30result As New DataObjectV30.Device.CDeviceData()
            ' DataDataToV23 runs first, and its result feeds DataDataToV30.
            V30result = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption and IsMonochrome are used only by this final step.
            Return DataConvertV67.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(V30result, oAppOption, IsMonochrome)
		End Function

	End Class

End Namespace
