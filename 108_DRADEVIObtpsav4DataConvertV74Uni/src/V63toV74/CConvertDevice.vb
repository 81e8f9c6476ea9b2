' Converts device data from the V63 object model into the V74 one. DataDatatoV74 builds a new V74
' device-data object. It fills the address part through the abbreviation, group and program-key
' converters, and the authentication part through the UserAuth converters, passing the application
' options and the monochrome flag down to them. DevicetoV74 makes a new V74 device object from the
' identity fields of another V74 device.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V63toV74.Address

Namespace V63toV74
Public Class CConvertDevice

	Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice

		' Only these six fields are copied into the new object; any other members keep the
		' defaults of a new CDevice.
		Return New DataObjectV74.CDevice With {.FWVersion = _Device.FWVersion, _
											   .HostAddress = _Device.HostAddress, _
											   .MacAddress = _Device.MacAddress, _
											   .ModelName = _Device.ModelName, _
											   .SysName = _Device.SysName, _
											   .SysObjectId = _Device.SysObjectId _
											  }

	End Function


	Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV63.Device.CDeviceData, _
											ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
											ByVal IsMonochrome As Boolean _
										) As DataObjectV74.Device.CDeviceData
		'V63からV74へデバイスデータ取得
		Dim _CConvertV30 As New DataObjectV74.Device.CDeviceData

		With _CConvertV30
			'Addressコレクションがある場合にコピー
			.Address = New DataObjectV74.Device.CAddress

			' The result always has an address object, even when the source has none; a missing
			' source collection leaves that collection as a new CAddress has it.
			If _DeviceData.Address IsNot Nothing Then
				'Abbrがある場合にコピー
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V63toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V63toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V63toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If

			End If
			'Authenticationコレクションがある場合にコピー
			If _DeviceData.Authentication IsNot Nothing Then
				' Unlike the address, the authentication object is created only when the source
				' has one, so it can stay unset in the result.
				.Authentication = New DataObjectV74.Device.CAuthentication
				'UserSelectの判定用フラグ
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

				'Authenticationコレクションがある場合にコピー
				With .Authentication

					' Nothing is passed as the target, so ConvertItem creates a new setting;
					' IsNeedTrack, taken from the application options, decides there how a
					' "UserSelect" track type is resolved.
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

					If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
						.UserCollection = UserAuth.CUser.CreateCollection( _
							_DeviceData.Authentication.UserCollection _
							, _AppOption _
							, IsMonochrome _
						)
					End If

					If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
						' The track list gets only the monochrome flag, while the user list above
						' also receives the full application options.
						.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
					End If
				End With
			End If
		End With

		Return _CConvertV30
	End Function

End Class
End Namespace
