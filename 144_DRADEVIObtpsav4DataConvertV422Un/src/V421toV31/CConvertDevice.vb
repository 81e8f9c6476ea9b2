' Top-level conversion of a v4.2.1 device and its data into v3.1 objects. Device identity fields
' are copied directly. The address book and authentication parts are delegated to converters in
' the Address and UserAuth namespaces. A source part is converted only when it is not Nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports System.Text

Namespace V421toV31
	Public Class CConvertDevice
		''' <summary>
		''' Always returns a new device holding the six identity fields. Every other property of the
		''' v3.1 device stays at its constructor default.
		''' </summary>
		Public Shared Function DeviceToV31(ByVal _Device As v4.DataObjectV421.CDevice) As v3.DataObjectV31.CDevice

			'First, create a new V3.1 device
            Dim ret As New v3.DataObjectV31.CDevice

			With ret
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With

            Return ret
		End Function

		Public Shared Function DataDataToV31(ByVal _DeviceData As v4.DataObjectV421.Device.CDeviceData) As v3.DataObjectV31.Device.CDeviceData
			Dim ret As New v3.DataObjectV31.Device.CDeviceData

			' The result always has an Address object, even when the source has none. Any source
			' collection that is Nothing leaves the matching v3 collection at CAddress's default.
			ret.Address = New v3.DataObjectV31.Device.CAddress
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Unlike Address, Authentication is created only when the source has one. Otherwise it
			' keeps whatever CDeviceData's constructor gives it.
			If _DeviceData.Authentication IsNot Nothing Then
				ret.Authentication = New v3.DataObjectV31.Device.CAuthentication
				With ret.Authentication
					' Passing Nothing makes CAuthSetting.ConvertItem allocate a new v3 setting,
					' which it returns.
					.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
				End With
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
				End If
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If

			Return ret
		End Function
	End Class

End Namespace
