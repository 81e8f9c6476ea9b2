' Builds V69 device objects. DevicetoV69 copies six identity fields into a fresh V69 device.
' DataDatatoV69 assembles a new V69 device-data object from a V60 one, passing the address book
' parts to the Address converters and the authentication parts to the UserAuth converters. The
' application option and the monochrome flag are only passed through to those converters.
Namespace V60toV69
	Public Class CConvertDevice
		''' <summary>
		''' 機器情報Objectの変換(V4.1.39 V6.9用)
		''' </summary>
		''' <param name="_Device">機器情報Object</param>
		''' <returns>変換後機器情報Object</returns>
		Public Shared Function DevicetoV69(ByVal _Device As DataObjectV69.CDevice) As DataObjectV69.CDevice

			' A new object is always returned, so the caller's device is read but never shared
			' with the result.
			Dim _DeviceV69 As New DataObjectV69.CDevice

			'機器情報取得
			_DeviceV69.FWVersion = _Device.FWVersion
			_DeviceV69.HostAddress = _Device.HostAddress
			_DeviceV69.MacAddress = _Device.MacAddress
			_DeviceV69.ModelName = _Device.ModelName
			_DeviceV69.SysName = _Device.SysName
			_DeviceV69.SysObjectId = _Device.SysObjectId

			Return _DeviceV69
		End Function

		''' <summary>
		''' 機器情報のObjectの変換（V4.1.39 V6.9用)(V6.0のデータをV6.9に保持させる）
		''' </summary>
		''' <param name="_DeviceData">保持情報Object</param>
		''' <param name="_AppOption">AppOptionObject</param>
		''' <param name="IsMonochrome">機種情報の{モノクロ}={true}/{カラー}={false}</param>
		''' <returns>変換後保持情報Object</returns>
		Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV60.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV69.Device.CDeviceData
			Dim _DeviceDataV69 As New DataObjectV69.Device.CDeviceData

			'機器情報取得
			_DeviceDataV69.Address = New DataObjectV69.Device.CAddress
			' Address is always created, even when the source has none. Each of its three
			' collections is converted only when present, and otherwise keeps whatever the new
			' CAddress holds.
			If Not (_DeviceData.Address Is Nothing) Then

				If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
					_DeviceDataV69.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
					_DeviceDataV69.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
					_DeviceDataV69.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If


			' Unlike Address, Authentication is created only when the source has one.
			If Not (_DeviceData.Authentication Is Nothing) Then
				_DeviceDataV69.Authentication = New DataObjectV69.Device.CAuthentication
				' In CAuthSetting.ConvertItem this option turns a UserSelect track type into
				' OnWithUserAuthentication when True and None when False. Nothing is passed as
				' dest, so a new setting is created there.
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

				_DeviceDataV69.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
				If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
					_DeviceDataV69.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
				End If
				If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
					_DeviceDataV69.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return _DeviceDataV69
		End Function


	End Class
End Namespace
