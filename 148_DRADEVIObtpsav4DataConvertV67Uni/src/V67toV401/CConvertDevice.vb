' Builds V401 device records from V67 ones. DeviceToV401 copies the identifying device fields.
' DataDataToV401 assembles the address and user-authentication sections by delegating to the
' per-type converters. Address book entries go through CAbbr.CreateCollection, which drops entries
' whose send mode is NotRegistered, while group and program-key lists are converted in full.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV401.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV401.Stamp
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV401.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV401.Common
Imports V2 = DRADEVIO.bt.psa.v2
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V67toV401
	''' <summary>
	''' V67(CDevice)-V401(CDevice)変換
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' V67デバイスデータからV401デバイスデータ項目へ変換
		''' </summary>
		''' <param name="_Device">変換前の値</param>
		''' <returns>変換後の値</returns>
		Public Overloads Shared Function DeviceToV401(ByVal _Device As V67.CDevice) As V401.CDevice
			'デバイス情報
			Dim _copyDevice As New V401.CDevice

			' Only these six fields are copied; every other member keeps the value the new V401
			' device starts with.
			With _copyDevice
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With

			Return _copyDevice
		End Function

		''' <summary>
		''' V67 デバイスデータからV401 へ変換
		''' </summary>
		''' <param name="_DeviceData">変換前の値</param>
		''' <param name="_AppOption">AppOption</param>
		''' <returns>変換後の値</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function DataDataToV401(ByVal _DeviceData As V67.Device.CDeviceData, _
														ByVal _AppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V401.Device.CDeviceData
			'本体の情報
			Dim _copyDeviceData As New V401.Device.CDeviceData
			'アドレス情報
			_copyDeviceData.Address = New V401.Device.CAddress
			' Address is always created, even when the source has none. Each collection is
			' converted only when the source has it; otherwise it stays as the new CAddress leaves
			' it.
			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					_copyDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					_copyDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					_copyDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			'ユーザー認証
			If Not _DeviceData.Authentication Is Nothing Then
				' Authentication appears in the result only when the source has it. AuthSetting is
				' converted without a null check, and _AppOption is read here and passed on to the
				' user conversion, so it must not be Nothing when authentication data is present.
				_copyDeviceData.Authentication = New V401.Device.CAuthentication

				Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
				' 認証設定
				_copyDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
														Nothing,
														_IsNeedTrack)	'IsNeedTrack 追加 2011/09/16 V4_V2コンバート対応

				'ユーザー登録情報
				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					_copyDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If

				'部課情報
				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					_copyDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If

			Return _copyDeviceData
		End Function

	End Class
End Namespace
