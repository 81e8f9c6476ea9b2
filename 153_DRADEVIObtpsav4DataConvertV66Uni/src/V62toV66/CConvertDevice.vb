' Converts device data from V6.2 to V6.6 by building new V6.6 objects and filling them through
' converters in the Address and UserAuth namespaces. DataDatatoV66 assembles the address book and
' authentication parts, and it passes the application options and the monochrome flag down to the
' user and track converters.
Namespace V62toV66
	''' <summary>
	''' [説明]
	''' Device情報をV6.2からV6.6に変換するクラス
	''' 
	''' [特記事項]
	''' 
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' Takes an object that is already V6.6 and returns a new one that carries only the six
		''' basic fields copied below.
		''' </summary>
		Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
			Dim retunDevice As New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
			'リターンオブジェクトの設定
			With retunDevice
				'機器の基本情報
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return retunDevice
		End Function

		Public Shared Function DataDatatoV66(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
			Dim retunObject As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
			With retunObject
				'アドレス帳(Address)
				.Address = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAddress
				' Address has just been created, even when the source has no address book. Each
				' collection below is converted only when its source collection is present.
				If _DeviceData.Address IsNot Nothing Then
					If _DeviceData.Address.AbbrCollection IsNot Nothing Then
						.Address.AbbrCollection =
						 Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
					End If

					If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
						.Address.GroupAbbrCollection =
						 Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
					End If

					If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
						.Address.ProgramKeyCollection =
						 Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
					End If
				End If
				'認証プロファイル
				If _DeviceData.Authentication IsNot Nothing Then
					' Unlike Address, Authentication is created only when the source has one;
					' otherwise it keeps the default of the new CDeviceData.
					.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAuthentication
					' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it
					' decides how a UserSelect track type is mapped. _AppOption must therefore be
					' non-null whenever authentication data exists.
					Dim add_enable As Boolean = _AppOption.BulkFunctionConvertUserSelect
					.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, add_enable)
					If _DeviceData.Authentication.UserCollection IsNot Nothing Then
						.Authentication.UserCollection = _
						UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
					End If
					If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
						.Authentication.TrackCollection = _
						UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
					End If

				End If
			End With
			Return retunObject
		End Function

	End Class
End Namespace
