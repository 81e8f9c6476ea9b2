' Converts V3.0 device objects into V4.22 ones. DeviceToV422 copies six identity fields one to
' one, and DataDataToV422 builds the address and authentication branches by handing each part to
' the V30toV422 Address and UserAuth converters. Both functions return a new V4.22 object and
' assign nothing into the source.
Namespace V30toV422
	Public Class CConvertDevice

		''' <summary>
		''' デバイス情報
		''' </summary>
		Public Shared Function DeviceToV422(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DataObjectV422.CDevice
			Dim Device As New DataObjectV422.CDevice
			Device.FWVersion = _Device.FWVersion
			Device.HostAddress = _Device.HostAddress
			Device.MacAddress = _Device.MacAddress
			Device.ModelName = _Device.ModelName
			Device.SysName = _Device.SysName
			Device.SysObjectId = _Device.SysObjectId
			Return Device
		End Function

		''' <summary>
		''' デバイスデータ
		''' </summary>
		Public Shared Function DataDataToV422(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DataObjectV422.Device.CDeviceData

			Dim dest As New DataObjectV422.Device.CDeviceData
			'宛先帳票
			dest.Address = New DataObjectV422.Device.CAddress
			' dest.Address is created even when the source has no address, so callers always get
			' an address object; its abbreviation collection keeps its default unless the source
			' collection exists.
			If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
				dest.Address.AbbrCollection = DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			'認証
			If source.Authentication IsNot Nothing Then

				' When the source has no authentication, dest.Authentication is left as the new
				' CDeviceData provides it.
				dest.Authentication = New DataObjectV422.Device.CAuthentication

				'ユーザー認証
				With dest.Authentication

					' Passing Nothing as dest makes ConvertItem allocate a fresh setting, which is
					' assigned here.
					.AuthSetting = DataConvertV422.UnityToUnity.V30toV422.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

					If source.Authentication.UserCollection IsNot Nothing Then
						.UserCollection = DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
					End If

					If source.Authentication.TrackCollection IsNot Nothing Then
						.TrackCollection = DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
					End If

				End With

			End If

			Return dest

		End Function

	End Class
End Namespace
