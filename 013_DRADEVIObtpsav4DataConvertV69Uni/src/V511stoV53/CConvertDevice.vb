' Builds V53 device objects from V511s ones. DevicetoV53 copies six identifying fields of the
' device. DataDatatoV53 converts the address book and authentication data by passing each part to
' the matching converter in the V511stoV53 Address and UserAuth namespaces, and skips parts that
' are Nothing in the source.
Imports KM = DRADEVIO.bt.psa.v4

Namespace V511stoV53
Public Class CConvertDevice

#Region "Function"

	Public Shared Function DevicetoV53(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV53.CDevice
		Dim objDevice As DataObjectV53.CDevice = New DataObjectV53.CDevice

		objDevice.FWVersion = _Device.FWVersion
		objDevice.HostAddress = _Device.HostAddress
		objDevice.MacAddress = _Device.MacAddress
		objDevice.ModelName = _Device.ModelName
		objDevice.SysName = _Device.SysName
		objDevice.SysObjectId = _Device.SysObjectId

		Return objDevice

	End Function
	Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
		Dim objDeviceData As New DataObjectV53.Device.CDeviceData

		' Address is always created, even when the source has none. Callers therefore get a
		' non-null Address whose collections stay as the new CAddress leaves them.
		objDeviceData.Address = New DataObjectV53.Device.CAddress

		If _DeviceData.Address IsNot Nothing Then

			If _DeviceData.Address.AbbrCollection IsNot Nothing Then
				objDeviceData.Address.AbbrCollection = DataConvertV69.UnityToUnity.V511stoV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
			End If

			If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
				objDeviceData.Address.GroupAbbrCollection = DataConvertV69.UnityToUnity.V511stoV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

			End If
			If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
				objDeviceData.Address.ProgramKeyCollection = DataConvertV69.UnityToUnity.V511stoV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If

		End If


		' Authentication is created only when the source has it; otherwise the result keeps
		' whatever the new CDeviceData holds. AuthSetting is converted with Nothing as target, so
		' a new object is built.
		If _DeviceData.Authentication IsNot Nothing Then
			objDeviceData.Authentication = New DataObjectV53.Device.CAuthentication
			objDeviceData.Authentication.AuthSetting = DataConvertV69.UnityToUnity.V511stoV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
			If _DeviceData.Authentication.UserCollection IsNot Nothing Then
				' The app option reaches only the user conversion, and the monochrome flag reaches
				' only the track conversion.
				objDeviceData.Authentication.UserCollection = DataConvertV69.UnityToUnity.V511stoV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
			End If
			If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
				objDeviceData.Authentication.TrackCollection = DataConvertV69.UnityToUnity.V511stoV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
			End If

		End If


		Return objDeviceData

	End Function
#End Region

End Class


End Namespace
