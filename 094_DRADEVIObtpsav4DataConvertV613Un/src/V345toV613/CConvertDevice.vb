' Builds V613 device objects from V345 ones. DevicetoV613 copies the identity fields, and
' DataDatatoV613 assembles the address book and authentication data by handing each part to the
' per-type converters in the Address and UserAuth namespaces.
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613


Namespace V345toV613

	Public Class CConvertDevice

		Public Shared Function DevicetoV613(ByVal _Device As V345.CDevice) As V613.CDevice

			' A fresh object with only these six fields set; nothing else from the source device
			' is carried.
			Return New V613.CDevice With {
			.FWVersion = _Device.FWVersion,
			.HostAddress = _Device.HostAddress,
			.MacAddress = _Device.MacAddress,
			.ModelName = _Device.ModelName,
			.SysName = _Device.SysName,
			.SysObjectId = _Device.SysObjectId
			}
		End Function

		Public Shared Function DataDatatoV613(ByVal _DeviceData As V345.Device.CDeviceData, ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V613.Device.CDeviceData

			Dim _DeviceDataV613 As New V613.Device.CDeviceData

			' The address container is always created, even when the source has no address data,
			' so callers always get a non-null Address; each collection inside is converted only
			' when its source is non-null.
			_DeviceDataV613.Address = New V613.Device.CAddress


			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					_DeviceDataV613.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					_DeviceDataV613.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					_DeviceDataV613.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			If Not _DeviceData.Authentication Is Nothing Then
				_DeviceDataV613.Authentication = New V613.Device.CAuthentication


				' AuthSetting is not null-checked; passing Nothing as dest makes the converter
				' build a new V613 setting.
				_DeviceDataV613.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					_DeviceDataV613.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If

				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					_DeviceDataV613.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If

			End If
			Return _DeviceDataV613

		End Function

	End Class
End Namespace
