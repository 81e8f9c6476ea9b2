' Converts device-level data into the V74 object model. DevicetoV74 copies six identity fields
' into a new device object. DataDatatoV74 builds new device data and sends address and
' authentication sections to the V65toV74 converters for abbreviations, groups, program keys, auth
' settings, users and tracks. The application options and the monochrome flag are passed down to
' the user and track converters.
Imports DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V65toV74
	''' <summary>
	''' Stateless holder of shared conversion functions; every call returns a newly created object.
	''' </summary>
	Public Class CConvertDevice

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''   機器情報の変換
		''' </summary>
		''' <param name="_Device">Deviceデータ</param>
		''' <returns>Deviceデータ</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Function DevicetoV74(ByVal _Device As DataV74.CDevice) As DataV74.CDevice

			' The input is already a V74 device. Only the six fields below are copied into the new
			' instance; any other member keeps the new object's default.
			Dim destDevice As New DataV74.CDevice

			With destDevice

				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId

			End With
			Return destDevice

		End Function

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''   機器情報データの変換(機器独自設定を除く)
		''' </summary>
		''' <param name="_DeviceData">Deviceデータ</param>
		''' <param name="_AppOption">アプリケーション制御情報</param>
		''' <returns>Deviceデータ</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Function DataDatatoV74(ByVal _DeviceData As DataV65.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataV74.Device.CDeviceData

			' Address is always created, even when the source has no Address, so callers always
			' get a non-null Address. Authentication, by contrast, is left unset when the source
			' has none.
			Dim destDeviceData As New DataV74.Device.CDeviceData

			destDeviceData.Address = New DataV74.Device.CAddress

			If Not (_DeviceData.Address Is Nothing) Then

				' Each address collection is converted only when present. A missing source
				' collection leaves the destination collection at whatever the new CAddress holds.
				If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
					destDeviceData.Address.AbbrCollection = DataConvertV74.UnityToUnity.V65toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
					destDeviceData.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V65toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
					destDeviceData.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V65toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If

			End If

			If Not (_DeviceData.Authentication Is Nothing) Then
				destDeviceData.Authentication = New DataV74.Device.CAuthentication

				' This application option decides how a "UserSelect" track type is resolved inside
				' CAuthSetting.ConvertItem. It is passed there as IsNeedTrack.
				Dim IsConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

				' Passing Nothing as the destination makes ConvertItem create a fresh auth
				' setting. AuthSetting itself is not null-checked, so it must be present whenever
				' Authentication is.
				destDeviceData.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V65toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsConvertUserSelect)
				If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then

					' User conversion also receives the application options and the monochrome
					' flag.
					destDeviceData.Authentication.UserCollection = DataConvertV74.UnityToUnity.V65toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)

				End If

				If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then

					' Track conversion receives only the monochrome flag.
					destDeviceData.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V65toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

				End If
			End If

			Return destDeviceData
		End Function
	End Class

End Namespace
