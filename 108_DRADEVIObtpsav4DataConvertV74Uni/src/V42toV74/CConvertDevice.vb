' Converts V42 device objects into their V74 forms. DevicetoV74 copies the device's identification
' fields. DataDatatoV74 builds V74 device data by passing the address and authentication parts to
' the V42toV74 converters, and converts only the source parts that are present.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V42toV74


	Public Class CConvertDevice
		Public Shared Function DevicetoV74(ByVal _Device As DataObjectV42.CDevice) As DataObjectV74.CDevice
			' Only these six identity fields are carried over; every other V74 CDevice member
			' keeps its constructor default.
			Dim _Dev74 As New DataObjectV74.CDevice

			_Dev74.FWVersion = _Device.FWVersion
			_Dev74.HostAddress = _Device.HostAddress
			_Dev74.MacAddress = _Device.MacAddress
			_Dev74.ModelName = _Device.ModelName
			_Dev74.SysName = _Device.SysName
			_Dev74.SysObjectId = _Device.SysObjectId

			Return _Dev74

		End Function

		Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, _
																				 ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData
			Dim _Device As New DataObjectV74.Device.CDeviceData
			' Address is created even when the source has none, so the result always has an
			' Address object. Each collection in it is converted only when its source collection
			' is not Nothing.
			_Device.Address = New DataObjectV74.Device.CAddress
			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then _Device.Address.AbbrCollection = DataConvertV74.UnityToUnity.V42toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _Device.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V42toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _Device.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V42toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If
			If Not _DeviceData.Authentication Is Nothing Then
				' Unlike Address, Authentication stays unset when the source has none. AuthSetting
				' is converted with Nothing as the target, so ConvertItem allocates a new V74
				' setting.
				_Device.Authentication = New DataObjectV74.Device.CAuthentication
				_Device.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V42toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					' oAppOption is used only for the user collection, and IsMonochrome only for
					' the track collection.
					_Device.Authentication.UserCollection = DataConvertV74.UnityToUnity.V42toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
				End If
				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					_Device.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V42toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return _Device
		End Function
	End Class
End Namespace
