' Converts top-level device objects from the V422 model to V41. DeviceToV41 copies identifying
' fields into a new object. DataDataToV41 rebuilds the address book and authentication parts by
' delegating each collection or setting to the per-type converters in the Address and UserAuth
' namespaces. Neither method changes the source object.
Namespace V422toV41
	Public Class CConvertDevice
		' ========================================================================
		' 処理概要 :CDeviceオブジェクトをV422からV41へ変換する処理
		' 引　数　 : CDeviceオブジェクト(V422)
		' 戻り値  : CDeviceオブジェクト(V41)
		' 備　考　 : 
		' ========================================================================
		Public Shared Function DeviceToV41(ByVal _Device As DataObjectV422.CDevice) As DataObjectV41.CDevice
			' Only these six fields are copied; every other V41 field keeps whatever the new
			' object's constructor gives it.
			Dim ConvertedDevice As DataObjectV41.CDevice = New DataObjectV41.CDevice
			With ConvertedDevice
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return ConvertedDevice
		End Function

		' ========================================================================
		' 処理概要 : CDeviceDataオブジェクトをV422からV41へ変換
		' 引　数　 : CDeviceDataオブジェクト(V422)
		' 戻り値　 : CDeviceDataオブジェクト(V41)
		' 備　考　 : 
		' ========================================================================
		Public Overloads Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV422.Device.CDeviceData) As DataObjectV41.Device.CDeviceData
			Dim ConvertedDeviceData As DataObjectV41.Device.CDeviceData = New DataObjectV41.Device.CDeviceData

			'Address
			ConvertedDeviceData.Address = New DataObjectV41.Device.CAddress()

			If _DeviceData.Address Is Nothing = False Then
				If _DeviceData.Address.AbbrCollection Is Nothing = False Then
					ConvertedDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
					ConvertedDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
					ConvertedDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			'Authentication
			If _DeviceData.Authentication Is Nothing = False Then
				ConvertedDeviceData.Authentication = New DataObjectV41.Device.CAuthentication

				With ConvertedDeviceData.Authentication
					' Nothing is passed as the destination so ConvertItem creates a fresh V41
					' setting; the source AuthSetting is read without a check and must be present.
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

					If _DeviceData.Authentication.UserCollection Is Nothing = False Then
						.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
					End If

					If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
						.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
					End If

				End With
			End If

			Return ConvertedDeviceData

		End Function

	End Class
End Namespace
