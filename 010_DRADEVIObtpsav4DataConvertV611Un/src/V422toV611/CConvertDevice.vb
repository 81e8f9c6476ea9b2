' Converts a V422 device record and its stored data into V611 objects. DevicetoV611 copies
' identifying fields into a new device. DataDatatoV611 builds new device data and hands each
' address and authentication part to the matching converter in this namespace, passing the app
' option to user conversion and the monochrome flag to track conversion. Parts that are Nothing in
' the source are skipped and stay at whatever the V611 constructors give.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Namespace V422toV611
	Public Class CConvertDevice

		''' <summary>
		''' Always returns a new object. Only these six fields carry over, so anything else on the
		''' V611 device stays at its constructor value.
		''' </summary>
		Public Shared Function DevicetoV611(ByVal _Device As DataObjectV422.CDevice) As DataObjectV611.CDevice
			Dim listDevice As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice

			listDevice = New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice()
			listDevice.FWVersion = _Device.FWVersion
			listDevice.HostAddress = _Device.HostAddress
			listDevice.MacAddress = _Device.MacAddress
			listDevice.ModelName = _Device.ModelName
			listDevice.SysName = _Device.SysName
			listDevice.SysObjectId = _Device.SysObjectId

			Return listDevice
		End Function

		Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV422.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
			Dim DeviceData As DataObjectV611.Device.CDeviceData

			DeviceData = New DataObjectV611.Device.CDeviceData()
			' An Address object is always attached, even when the source has none, so the result's
			' Address is never Nothing. Its collections are set only for source collections that
			' exist.
			DeviceData.Address = New DataObjectV611.Device.CAddress()

			If (_DeviceData.Address IsNot Nothing) Then
				If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
					DeviceData.Address.AbbrCollection = DataConvertV611.UnityToUnity.V422toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
					DeviceData.Address.GroupAbbrCollection = DataConvertV611.UnityToUnity.V422toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
					DeviceData.Address.ProgramKeyCollection = DataConvertV611.UnityToUnity.V422toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If

			End If

			If (_DeviceData.Authentication IsNot Nothing) Then
				' Unlike Address, Authentication is created only when the source has it.
				DeviceData.Authentication = New DataObjectV611.Device.CAuthentication()
				' AuthSetting is passed without a Nothing check and with Nothing as the
				' destination, so the converter always creates a fresh setting.
				DeviceData.Authentication.AuthSetting = DataConvertV611.UnityToUnity.V422toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

				If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
					' The app option is passed only to user conversion, and IsMonochrome only to
					' track conversion below.
					DeviceData.Authentication.UserCollection = DataConvertV611.UnityToUnity.V422toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
				End If

				If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
					DeviceData.Authentication.TrackCollection = DataConvertV611.UnityToUnity.V422toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return DeviceData
		End Function

	End Class

End Namespace
