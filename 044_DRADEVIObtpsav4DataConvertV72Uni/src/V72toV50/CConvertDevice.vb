' Converts a v7.2 device record and its device data into v5.0 objects. DeviceToV50 copies the
' identifying fields. DataDataToV50 builds a new v5.0 data object and hands each address and
' authentication section to its own converter, skipping any section whose source is Nothing. The
' application options and the monochrome flag are passed through to the user, auth-setting and
' track converters, which use them to pick v5.0 values.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV50.UserAuth.CAuthSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV50.Address.CProgramKey

Namespace V72toV50
	Public Class CConvertDevice

		''' <summary>
		''' Only these six identity fields are set from the v7.2 device; every other v5.0 field
		''' keeps whatever the new CDevice starts with.
		''' </summary>
		Public Shared Function DeviceToV50(ByVal _Device As DataObjectV72.CDevice) As DataObjectV50.CDevice
			Dim _v50Device As New DataObjectV50.CDevice() With
				{
					.FWVersion = _Device.FWVersion,
					.HostAddress = _Device.HostAddress,
					.MacAddress = _Device.MacAddress,
					.ModelName = _Device.ModelName,
					.SysName = _Device.SysName,
					.SysObjectId = _Device.SysObjectId
				}

			Return _v50Device
		End Function

		''' <summary>
		''' CDeviceDataをv50に移行する
		''' </summary>
		Public Shared Function DataDataToV50(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV50.Device.CDeviceData
			Dim _DeviceDataV50 As New DataObjectV50.Device.CDeviceData

			'Addressの設定
			_DeviceDataV50.Address = New DataObjectV50.Device.CAddress()

			' The v5.0 Address is created even when the source has none, so the result always has
			' an Address, and each of its collections is filled only when the matching source
			' collection exists.
			If Not _DeviceData.Address Is Nothing Then
				' アドレス帳
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					_DeviceDataV50.Address.AbbrCollection = DataConvertV72.UnityToUnity.V72toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				' グループアドレス帳
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					_DeviceDataV50.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V72toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				' プログラムキー
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					_DeviceDataV50.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V72toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			'Authenticationの設定
			If Not _DeviceData.Authentication Is Nothing Then
				' Authentication is only created when the source has one. Passing Nothing as dest
				' makes ConvertItem build a fresh setting, and BulkFunctionConvertUserSelect
				' becomes its IsNeedTrack flag, which decides how a UserSelect track type is
				' resolved.
				_DeviceDataV50.Authentication = New DataObjectV50.Device.CAuthentication()

				'認証設定
				_DeviceDataV50.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V72toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

				' ユーザー情報リスト
				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					_DeviceDataV50.Authentication.UserCollection = DataConvertV72.UnityToUnity.V72toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If


				' Trackリスト
				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					' IsMonochrome is passed only to the track converter.
					_DeviceDataV50.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V72toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
				End If

			End If


			Return _DeviceDataV50
		End Function

	End Class

End Namespace
