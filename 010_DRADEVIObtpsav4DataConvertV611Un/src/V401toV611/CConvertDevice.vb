' Builds V611 device objects from V401 ones. DevicetoV611 copies the device identity fields into a
' new object. DataDatatoV611 converts the address book and the authentication data by handing each
' collection to its per-type converter, and returns a new V611 container.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V401toV611.UserAuth

Namespace V401toV611
	Public Class CConvertDevice

		Public Shared Function DevicetoV611(_Device As DataObjectV401.CDevice) As DataObjectV611.CDevice
			Dim _DeviceV611 As New DataObjectV611.CDevice
			With _DeviceV611
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId

			End With
			Return _DeviceV611
		End Function

		Public Shared Function DataDatatoV611(_DeviceData As DataObjectV401.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV611.Device.CDeviceData
			Dim _CDeviceData As New DataObjectV611.Device.CDeviceData
			' Address is always created, even when the source has none, so the result always
			' carries an address container; a source collection that is Nothing is skipped and
			' keeps whatever the new object starts with.
			_CDeviceData.Address = New DataObjectV611.Device.CAddress
			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					_CDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					_CDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					_CDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Authentication is built only when the source has one; otherwise it stays at the new
			' object's default.
			If Not _DeviceData.Authentication Is Nothing Then
				_CDeviceData.Authentication = New DataObjectV611.Device.CAuthentication()
				With _CDeviceData.Authentication
					' Passing Nothing makes ConvertItem create a fresh setting, but the source
					' AuthSetting itself must not be Nothing. Only the user conversion receives
					' the app options.
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
					If Not _DeviceData.Authentication.UserCollection Is Nothing Then
						.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
					End If
					If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
						.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
					End If
				End With
			End If

			Return _CDeviceData

		End Function

	End Class

End Namespace
