' Turns V41 device identity and device data objects into new V64 objects. DevicetoV64 copies six
' identifying fields of a device. DataDatatoV64 assembles address and authentication data and
' hands each collection to its own converter class. Both methods build and return a new object
' rather than modifying their input.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V41toV64.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V41toV64.UserAuth
Imports V64Device = DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V41toV64
Public Class CConvertDevice

	Public Shared Function DevicetoV64(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As V64.CDevice

		Dim NDevice As New V64.CDevice
		NDevice.FWVersion = _Device.FWVersion
		NDevice.HostAddress = _Device.HostAddress
		NDevice.MacAddress = _Device.MacAddress
		NDevice.ModelName = _Device.ModelName
		NDevice.SysName = _Device.SysName
		NDevice.SysObjectId = _Device.SysObjectId

		Return NDevice

	End Function

	Public Shared Function DataDatatoV64(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData, _
	 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
	) _
	 As V64.Device.CDeviceData

		Dim nDeviceData As New V64.Device.CDeviceData

		nDeviceData.Address = New V64.Device.CAddress()
		' The V64 Address object is created even when the source has none. Each address collection
		' is converted only when the source holds it; otherwise it is left as the new CAddress
		' starts out.
		If Not _DeviceData.Address Is Nothing Then
			If Not _DeviceData.Address.AbbrCollection Is Nothing Then
				nDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
			End If
			If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
				nDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
			End If
			If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
				nDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If
		End If

		' Unlike Address, Authentication stays Nothing in the result when the source has none.
		If Not _DeviceData.Authentication Is Nothing Then
			nDeviceData.Authentication = New V64.Device.CAuthentication()
			' Passing Nothing as dest makes ConvertItem build a fresh V64 auth setting.
			nDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
			If Not _DeviceData.Authentication.UserCollection Is Nothing Then
				' The user converter is the only one here that receives the application options.
				nDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
			End If
			If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
				nDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
			End If
		End If

		Return nDeviceData

	End Function

End Class
End Namespace
