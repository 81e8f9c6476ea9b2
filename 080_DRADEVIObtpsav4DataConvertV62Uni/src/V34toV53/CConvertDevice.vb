' Converts V34 device objects into their V53 counterparts. DevicetoV53 copies six identity fields
' one to one into a new V53 device. DataDatatoV53 builds new V53 device data and hands the address
' and authentication parts to the CAbbr, CAuthSetting, CUser and CTrack converters. Only the user
' conversion receives the application option.
Imports BaseObjectV34 = DRADEVIO.bt.psa.v4.BaseObjectV34
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DefineBase = DRADEVIO.bt.psa.v2.Plugin.DefineBase
Imports PsaCommon = DRADEVIO.bt.psa.v4.DataConvertV62.Common


Namespace V34toV53

	''' <summary>デバイスコンバートクラス</summary>
	Public Class CConvertDevice
		''' <summary>
		''' デバイスコンバート
		''' </summary>
		''' <param name="_Device">コンバート元（V34）デバイスオブジェクト</param>
		''' <returns>コンバート後（V53）デバイスオブジェクト</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice
			Dim _Result As New DataObjectV53.CDevice
			With _Result
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return _Result
		End Function


		''' <summary>
		''' デバイスコンバート
		''' </summary>
		''' <param name="source">コンバート元（V34）デバイスデータオブジェクト</param>
		''' <returns>コンバート後（V53）デバイスデータオブジェクト</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData

			Dim _Result As New DataObjectV53.Device.CDeviceData

			'Address
			_Result.Address = New DataObjectV53.Device.CAddress
			' The V53 Address object is created even when the source has none, so the result
			' always carries an Address. Its abbreviation collection stays unset unless the source
			' supplies one.
			If source.Address IsNot Nothing Then
				If source.Address.AbbrCollection IsNot Nothing Then
					_Result.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
				End If
			End If

			'認証
			If source.Authentication IsNot Nothing Then
				' Authentication is created only when the source has one, so a source without it
				' leaves this property Nothing in the result.
				_Result.Authentication = New DataObjectV53.Device.CAuthentication

				' AuthSetting is passed on without a null check, and CAuthSetting.ConvertItem
				' reads its fields directly, so a source Authentication must carry an AuthSetting.
				_Result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting)

				If source.Authentication.UserCollection IsNot Nothing Then
					_Result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If

				If source.Authentication.TrackCollection IsNot Nothing Then
					_Result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If

			End If

			Return _Result

		End Function

	End Class

End Namespace
