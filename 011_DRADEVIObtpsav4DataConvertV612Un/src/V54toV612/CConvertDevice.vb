' Converts v54 device identity and device data into v612 objects, handing each address and
' user-authentication part to its own converter. DevicetoV612 copies the identity fields only.
' DataDatatoV612 builds a new data object and fills just the sections present in the source, with
' the app option and monochrome flag steering the authentication converters.
Namespace V54toV612
	Public Class CConvertDevice
		Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
			' Only these six identity fields are copied; every other field of the new device keeps
			' its v612 default.
			Dim _RetDevice As New DataObjectV612.CDevice

			_RetDevice.FWVersion = _Device.FWVersion
			_RetDevice.HostAddress = _Device.HostAddress
			_RetDevice.MacAddress = _Device.MacAddress
			_RetDevice.ModelName = _Device.ModelName
			_RetDevice.SysName = _Device.SysName
			_RetDevice.SysObjectId = _Device.SysObjectId

			Return _RetDevice
		End Function

		Public Shared Function DataDatatoV612(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV612.Device.CDeviceData
			Dim _DeviceDataV612 As New DataObjectV612.Device.CDeviceData

			' Address is always created, even when the source has none, so callers get a
			' non-Nothing Address; each collection is converted only if present, otherwise it is
			' left at the v612 default.
			_DeviceDataV612.Address = New DataObjectV612.Device.CAddress

			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					_DeviceDataV612.Address.AbbrCollection = UnityToUnity.V54toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					_DeviceDataV612.Address.GroupAbbrCollection = UnityToUnity.V54toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					_DeviceDataV612.Address.ProgramKeyCollection = UnityToUnity.V54toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			If _DeviceData.Authentication IsNot Nothing Then
				_DeviceDataV612.Authentication = New DataObjectV612.Device.CAuthentication
				Dim _enable As Boolean = _AppOption.BulkFunctionConvertUserSelect
				' Passing Nothing makes ConvertItem build a new setting.
				' BulkFunctionConvertUserSelect becomes its IsNeedTrack flag, which decides what a
				' "UserSelect" track type turns into. AuthSetting itself is not checked, so it
				' must be present.
				_DeviceDataV612.Authentication.AuthSetting = UnityToUnity.V54toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _enable)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					' IsMonochrome and the app option go to the user and track converters
					' unchanged.
					_DeviceDataV612.Authentication.UserCollection = UnityToUnity.V54toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
				End If
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					_DeviceDataV612.Authentication.TrackCollection = UnityToUnity.V54toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return _DeviceDataV612
		End Function
	End Class
End Namespace
