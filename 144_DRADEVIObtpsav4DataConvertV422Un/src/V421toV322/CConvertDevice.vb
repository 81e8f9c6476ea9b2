' Builds V322 device objects from V421 ones. DeviceToV322 copies the identifying fields of a
' device. DataDataToV322 assembles the address book and authentication sections by delegating to
' converters in the Address and UserAuth namespaces. Each call creates new destination objects.
' Absent source sections are skipped through null checks, but they are handled unevenly: Address
' is created even when empty, while Authentication stays unset when the source has none.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace V421toV322
	Public Class CConvertDevice

		''' <summary>
		'''   Deviceオブジェクトデータ変換
		''' </summary>
		''' <param name="_Device">変換元データ</param>
		''' <returns>変換先データ</returns>
		Public Shared Function DeviceToV322(ByVal _Device As DataObjectV421.CDevice) As DataObjectV322.CDevice
			Dim Device As New DataObjectV322.CDevice
			With Device
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return Device
		End Function

		''' <summary>
		'''   DeviceDataオブジェクトデータ変換
		''' </summary>
		''' <param name="_DeviceData">変換元データ</param>
		''' <returns>変換先データ</returns>
		Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV322.Device.CDeviceData
			Dim DeviceData As New DataObjectV322.Device.CDeviceData
			' アドレス帳設定
			DeviceData.Address = New DataObjectV322.Device.CAddress
			With DeviceData.Address
				If _DeviceData.Address IsNot Nothing Then
					If _DeviceData.Address.AbbrCollection IsNot Nothing Then
						.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
					End If
					If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
						.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
					End If
					If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
						.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
					End If
				End If
			End With

			' 本体認証情報
			If _DeviceData.Authentication IsNot Nothing Then
				DeviceData.Authentication = New DataObjectV322.Device.CAuthentication
				With DeviceData.Authentication
					' AuthSetting is converted without a null check, so a present Authentication
					' must carry an AuthSetting. No dest is passed, so ConvertItem allocates a new
					' one.
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting)
				End With
				' The user and track collections are set only when the source has them. Otherwise
				' they stay at the constructor's value.
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
				End If
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If

			Return DeviceData
		End Function
	End Class
End Namespace
