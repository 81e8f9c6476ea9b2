' Builds v53 device objects from v20 ones. DevicetoV53 copies identification fields directly,
' while DataDatatoV53 chains the v23, v30 and v53 converters.
Namespace V20toV53
	Public Class CConvertDevice
		''' <summary>
		''' Device toV53
		''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV53.CDevice
			' A new object on each call; fields not copied below keep their defaults.
			Dim results As New v4.DataObjectV53.CDevice
			results.FWVersion = _Device.FWVersion
			results.HostAddress = _Device.HostAddress
			results.MacAddress = _Device.MacAddress
			results.ModelName = _Device.ModelName
			results.SysName = _Device.SysName
			Return results
		End Function

        Public Shared Function DataDatatoV53(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim dest As New v3.DataObjectV30.Device.CDeviceData
            ' The app option and IsMonochrome are passed only to the final v30 to v53 stage.
            Return V30toV53.CConvertDevice.DataDatatoV53( _
                v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(
                    v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption, IsMonochrome)
        End Function
	End Class
End Namespace
