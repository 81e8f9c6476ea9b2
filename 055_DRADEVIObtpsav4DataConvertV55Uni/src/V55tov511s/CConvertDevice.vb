' Builds V511s device objects from V55 ones. Devicetov511s copies a device's identity and network
' fields into a new CDevice. DataDatatov511s builds a new CDeviceData and converts each address
' collection present in the source with the Address helpers. It creates Authentication only when
' the source has one, handing the auth setting to UserAuth.CAuthSetting.ConvertItem. The app
' option's BulkFunctionConvertUserSelect is passed on as IsNeedTrack, which decides how a
' "UserSelect" track type is resolved.
Imports kmds = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V55tov511s
	Public Class CConvertDevice

		Public Shared Function Devicetov511s( _
			ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice _
			) As kmds.CDevice

			Dim _Conv As New kmds.CDevice()
			_Conv.FWVersion = _Device.FWVersion
			_Conv.HostAddress = _Device.HostAddress
			_Conv.MacAddress = _Device.MacAddress
			_Conv.ModelName = _Device.ModelName
			_Conv.SysName = _Device.SysName
			_Conv.SysObjectId = _Device.SysObjectId

			Return _Conv
		End Function

		Public Shared Function DataDatatov511s( _
			ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, _
			ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As kmds.Device.CDeviceData

			Dim _Conv As New kmds.Device.CDeviceData()

			' Address is always created, even when the source has none, so callers always get a
			' non-null Address. Its collections are left unset when the source collections are
			' Nothing.
			_Conv.Address = New kmds.Device.CAddress()
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					_Conv.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					_Conv.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					_Conv.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			If _DeviceData.Authentication IsNot Nothing Then
				_Conv.Authentication = New kmds.Device.CAuthentication()
				' IsNeedTrack only changes the result when the source track type is "UserSelect".
				' In that case True gives "OnWithUserAuthentication" and False gives "None".
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
				' Passing Nothing as dest makes ConvertItem allocate a new setting. The source
				' AuthSetting itself is not checked, so it must be non-null.
				_Conv.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					_Conv.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If

				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					_Conv.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If

			End If

			Return _Conv

		End Function

	End Class
End Namespace
