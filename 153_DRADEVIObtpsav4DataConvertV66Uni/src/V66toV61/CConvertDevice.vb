' Builds V61 device objects from V66 ones. DeviceToV61 copies only the identity fields of a
' device. DataDataToV61 rebuilds the address book and authentication data by handing each part to
' the matching V66toV61 converter, passing along the application options and the monochrome flag
' those converters take.
Namespace V66toV61
	Public Class CConvertDevice

		Public Shared Function DeviceToV61(ByVal _Device As DataObjectV66.CDevice) As DataObjectV61.CDevice
			' Only these six identity values are carried over; every other V61 property keeps
			' whatever the new object starts with.
			Dim device As New DataObjectV61.CDevice()
			device.FWVersion = _Device.FWVersion
			device.HostAddress = _Device.HostAddress
			device.MacAddress = _Device.MacAddress
			device.ModelName = _Device.ModelName
			device.SysName = _Device.SysName
			device.SysObjectId = _Device.SysObjectId

			Return device
		End Function

		''' <summary>アドレス帳ので住複変換の部分をV44に合わせる</summary>
		''' <param name="_DeviceData">変換済みのデバイスデータ</param>
		''' <param name="_AppOption">動作設定</param>
		''' <param name="IsMonochrome">デバイスがモノクロか？</param>
		''' <returns>AP:Addressの部分を変換したデータ</returns>
		Public Shared Function DataDataToV61(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.CDeviceData
			' Address is always created, even when the source has none, so the result never has a
			' Nothing Address; each address collection is converted only when the source has it.
			Dim devicedata As New DataObjectV61.Device.CDeviceData()

			devicedata.Address = New DataObjectV61.Device.CAddress()
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then devicedata.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then devicedata.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V66toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then devicedata.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V66toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If

			' Unlike Address, Authentication stays Nothing in the result when the source lacks it.
			If _DeviceData.Authentication IsNot Nothing Then
				devicedata.Authentication = New DataObjectV61.Device.CAuthentication()
				' This option becomes the IsNeedTrack argument of CAuthSetting.ConvertItem and
				' decides whether a UserSelect track type turns into OnWithUserAuthentication or
				' None.
				Dim isTrackChoiceUseCountControl As Boolean = _AppOption.BulkFunctionConvertUserSelect

				' AuthSetting is converted without a Nothing check, and ConvertItem reads its
				' members at once, so the source must carry one whenever Authentication is
				' present.
				devicedata.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V66toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isTrackChoiceUseCountControl)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then devicedata.Authentication.UserCollection = DataConvertV66.UnityToUnity.V66toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then devicedata.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V66toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
			End If

			Return devicedata
		End Function

	End Class
End Namespace
