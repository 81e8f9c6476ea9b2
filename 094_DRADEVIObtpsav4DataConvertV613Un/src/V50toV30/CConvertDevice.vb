' Converts V50 device objects to V30. DeviceToV30 copies the identifying fields. DataDataToV30
' converts only the authentication part, using the V50-to-V30 UserAuth converters for the auth
' setting, the users and the tracking.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV30

	Public Class CConvertDevice
		Public Shared Function DeviceToV30(ByVal _Device As V4.DataObjectV50.CDevice) As V3.DataObjectV30.CDevice
			' A new object is always returned. Only these six fields are copied, and any other
			' members stay as the constructor sets them.
			Dim ReturnValue As New V3.DataObjectV30.CDevice
			ReturnValue.FWVersion = _Device.FWVersion
			ReturnValue.HostAddress = _Device.HostAddress
			ReturnValue.MacAddress = _Device.MacAddress
			ReturnValue.ModelName = _Device.ModelName
			ReturnValue.SysName = _Device.SysName
			ReturnValue.SysObjectId = _Device.SysObjectId
			Return ReturnValue
		End Function

		Public Shared Function DataDataToV30(ByVal _DeviceData As V4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As CAppOption) As V3.DataObjectV30.Device.CDeviceData
			Dim ReturnValue As New V3.DataObjectV30.Device.CDeviceData
			' Any exception inside is passed on to the caller, so no partly filled object is returned.
			Try
				'Authentication
				If _DeviceData.Authentication IsNot Nothing Then
					' Authentication is created only when the source has one; otherwise it stays
					' as the new CDeviceData sets it. _AppOption is read here, so it must not be
					' Nothing whenever Authentication is present.
					ReturnValue.Authentication = New V3.DataObjectV30.Device.CAuthentication
					Dim IsBulkFunctionConvertUserSelect As Boolean
					IsBulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect

					With ReturnValue.Authentication
						'AuthSetting
						.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsBulkFunctionConvertUserSelect)

						' AuthSetting is converted whenever Authentication exists. The user and
						' track collections are converted only when present; otherwise the new
						' CAuthentication keeps its own values.
						If _DeviceData.Authentication.UserCollection IsNot Nothing Then
							'User
							.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
						End If
						If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
							'Track
							.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
						End If
					End With
				End If

				Return ReturnValue
			Catch ex As Exception
				Throw
			End Try

		End Function

	End Class
End Namespace
