' Builds V62 device objects from V74 ones. DevicetoV62 copies six identity fields into a new
' device. DataDatatoV62 assembles new device data from the address book and authentication parts,
' hands each collection to its matching converter, and passes along the app options that steer how
' user and tracking settings are converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports ObjV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV62
	Public Class CConvertDevice

		'----------------------------------------------------------------------
		'	機能：V62用CDeviceに変換する
		'----------------------------------------------------------------------
		Public Shared Function DevicetoV62(ByVal _Device As ObjV74.CDevice) As v4.DataObjectV62.CDevice
			Return New CDevice With {
		 .FWVersion = _Device.FWVersion,
		 .HostAddress = _Device.HostAddress,
		 .MacAddress = _Device.MacAddress,
		 .ModelName = _Device.ModelName,
		 .SysName = _Device.SysName,
		 .SysObjectId = _Device.SysObjectId
			 }
		End Function

		'----------------------------------------------------------------------
		'	機能：V62用CDeviceDataに変換する
		'----------------------------------------------------------------------
		Public Shared Function DataDatatoV62(ByVal _DeviceData As ObjV74.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As Device.CDeviceData
			Dim _DeviceDataTmp As New Device.CDeviceData

			'CAddress

			_DeviceDataTmp.Address = New Device.CAddress

			' Address is always created, so the result has an empty address holder even when the
			' V74 Address is Nothing. Each collection is converted only when it is present and is
			' otherwise left unset.
			If (_DeviceData.Address IsNot Nothing) Then

				If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
					_DeviceDataTmp.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
					_DeviceDataTmp.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
					_DeviceDataTmp.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If


			'CAuthentication

			If (_DeviceData.Authentication IsNot Nothing) Then

				' Unlike Address, Authentication stays Nothing when the source has none.
				_DeviceDataTmp.Authentication = New Device.CAuthentication

				Dim IsTrack As Boolean

				' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. There a UserSelect
				' track type turns into OnWithUserAuthentication when the option is True and into
				' None when it is False. _AppOption must not be Nothing here.
				IsTrack = _AppOption.BulkFunctionConvertUserSelect

				With _DeviceDataTmp.Authentication

					' Passing Nothing as dest makes ConvertItem create a new setting. AuthSetting
					' itself is read without a null check, so it must be present.
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsTrack)

					If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
						.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
					End If

					If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
						.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
					End If

				End With

			End If


			' Only Address and Authentication are set on the returned object.
			Return _DeviceDataTmp
		End Function


	End Class

End Namespace
