' Converts a whole V322 device record into V71 form. DevicetoV71 copies the device identity fields
' into a new V71 device. DataDatatoV71 assembles the device data by passing the address book and
' the authentication parts to the per-area converters.
Namespace V322toV71

	Public Class CConvertDevice

#Region "DevicetoV71"

		'------------------------------------------------------------------------------
		'　機能：DevicetoV71
		'　引数：_Device  　：　変換元
		'　戻値：CDevice　：　変換先
		'　機能説明：
		'　備考：
		'------------------------------------------------------------------------------
		Public Shared Function DevicetoV71( _
			ByVal _Device As DataObjectV322.CDevice) As DataObjectV71.CDevice

			' A new V71 device is always built; the source device is only read.
			Dim _DeviceV320 As New DataObjectV71.CDevice
			With _DeviceV320

				'ファームウェアバージョン
				.FWVersion = _Device.FWVersion
				'デバイスホストアドレス
				.HostAddress = _Device.HostAddress
				'デバイスｍａｃアドレス
				.MacAddress = _Device.MacAddress

				'機種名	
				.ModelName = _Device.ModelName
				'デバイスのSysName
				.SysName = _Device.SysName
				'デバイスのSysObject
				.SysObjectId = _Device.SysObjectId

			End With

			Return _DeviceV320

		End Function


#End Region

#Region "DataDatatoV71"

		'------------------------------------------------------------------------------
		'　機能：DataDatatoV71
		'　引数：source  　：　変換元
		'　戻値：CDeviceData　：　変換先
		'　機能説明：
		'　備考：
		'------------------------------------------------------------------------------
		Public Shared Function DataDatatoV71(ByVal source As DataObjectV322.Device.CDeviceData, _
										ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
										ByVal IsMonochrome As Boolean) As DataObjectV71.Device.CDeviceData

			Dim _DestDeviceData As New DataObjectV71.Device.CDeviceData

			' The V71 Address container is created even when the source has no address data, so it
			' is never Nothing in the result. Its abbreviation collection is filled only when the
			' source has one.
			_DestDeviceData.Address = New DataObjectV71.Device.CAddress
			If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
				'アドレス帳
				_DestDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			'認証
			If source.Authentication IsNot Nothing Then

				' Authentication is created only when the source has it. Otherwise the result
				' keeps whatever the new CDeviceData holds by default.
				_DestDeviceData.Authentication = New DataObjectV71.Device.CAuthentication
				With _DestDeviceData.Authentication

					'認証設定
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

					'ユーザ
					If source.Authentication.UserCollection IsNot Nothing Then
						' The user and track collections are converted only when present in the
						' source. The application options and the monochrome flag are passed
						' through to those converters unchanged.
						.UserCollection = _
										 UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
					End If

					'個別使用量集計コレクション
					If source.Authentication.TrackCollection IsNot Nothing Then
						.TrackCollection = _
										 UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
					End If
				End With
			End If

			Return _DestDeviceData
		End Function

#End Region

	End Class

End Namespace
