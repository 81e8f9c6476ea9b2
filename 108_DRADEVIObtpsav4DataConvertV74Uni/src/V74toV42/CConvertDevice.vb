' Builds V42 device and device-data objects from their V74 counterparts. DeviceToV42 copies the
' device's identity fields. DataDataToV42 assembles address and authentication data by handing
' each present part to its per-area converter and leaving absent parts unconverted. The
' application option decides how a user-selectable tracking mode is resolved.
Namespace V74toV42

	Public Class CConvertDevice

		''' <summary>
		''' Only these six fields are carried over; every other V42 property keeps the value the new
		''' object starts with.
		''' </summary>
		Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
			Dim NewDevice As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
			NewDevice = New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice

			With NewDevice
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With

			Return NewDevice
		End Function

		Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData _
											 , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
			Dim NewDeviceData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData

			NewDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData

			' Address
			NewDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAddress

			' The address container is always created, even without source address data, so the
			' result's Address is never Nothing. Each collection inside it is converted only when
			' its source is non-Nothing.
			If IsNothing(_DeviceData.Address) = False Then
				'---- Abbreviation
				If IsNothing(_DeviceData.Address.AbbrCollection) = False Then
					NewDeviceData.Address.AbbrCollection = v74toV42.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				'---- GroupAbbr
				If IsNothing(_DeviceData.Address.GroupAbbrCollection) = False Then
					NewDeviceData.Address.GroupAbbrCollection = v74toV42.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				'---- ProgramKey
				If IsNothing(_DeviceData.Address.ProgramKeyCollection) = False Then
					NewDeviceData.Address.ProgramKeyCollection = v74toV42.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Authentication
			If IsNothing(_DeviceData.Authentication) = False Then
				' Authentication is created only when the source has it. AuthSetting is then
				' converted unconditionally, so it must be non-Nothing, and _AppOption must be
				' non-Nothing too.
				NewDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAuthentication
				' This option becomes IsNeedTrack, which turns a V74 track type of "UserSelect"
				' into either tracking with user authentication or none.
				Dim IsBulkNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
				NewDeviceData.Authentication.AuthSetting = v74toV42.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
																											 Nothing, _
																											 IsBulkNeedTrack)

				'---- User
				If IsNothing(_DeviceData.Authentication.UserCollection) = False Then
					NewDeviceData.Authentication.UserCollection = v74toV42.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
																										   _AppOption)
				End If


				'---- Track
				If IsNothing(_DeviceData.Authentication.TrackCollection) = False Then
					NewDeviceData.Authentication.TrackCollection = v74toV42.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If

			Return NewDeviceData
		End Function
	End Class

End Namespace
