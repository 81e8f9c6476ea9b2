' Builds version-69 device objects from version-34 ones. DevicetoV69 copies six identity fields
' one to one. DataDatatoV69 builds the device data tree by passing the address abbreviations, the
' authentication setting, the users and the tracks to the Address and UserAuth converters. Only
' the user conversion receives the application option.
Imports DRADEVIO.bt.psa.v4

Namespace V34toV69
	Public Class CConvertDevice

		''' <summary>
		''' Convert CDevice from V34 to V69
		''' </summary>
		Public Shared Function DevicetoV69(ByVal _Device As DataObjectV34.CDevice) As DataObjectV69.CDevice
			Dim tmpDevice As New DataObjectV69.CDevice

			' Each identity field is assigned straight from the source, with no checks or
			' conversion.
			tmpDevice.FWVersion = _Device.FWVersion
			tmpDevice.HostAddress = _Device.HostAddress
			tmpDevice.MacAddress = _Device.MacAddress
			tmpDevice.ModelName = _Device.ModelName
			tmpDevice.SysName = _Device.SysName
			tmpDevice.SysObjectId = _Device.SysObjectId

			Return tmpDevice
		End Function

		Public Shared Function DataDatatoV69(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV69.Device.CDeviceData
			Dim objDest As New DataObjectV69.Device.CDeviceData
			Dim objSrc As DataObjectV34.Device.CDeviceData = source

			' The result always gets an address object, even when the source has no address or no
			' abbreviation collection; in that case the new address keeps its defaults.
			objDest.Address = New DataObjectV69.Device.CAddress
			If (objSrc.Address IsNot Nothing) Then
				If (objSrc.Address.AbbrCollection IsNot Nothing) Then
					objDest.Address.AbbrCollection = Address.CAbbr.CreateCollection(objSrc.Address.AbbrCollection)
				End If
			End If

			' Unlike the address, authentication stays unset when the source has none. The setting
			' goes into a fresh object because Nothing is passed as its destination, and users and
			' tracks are converted only when their collections exist.
			If (source.Authentication IsNot Nothing) Then
				objDest.Authentication = New DataObjectV69.Device.CAuthentication
				objDest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(objSrc.Authentication.AuthSetting, Nothing)
				If (objSrc.Authentication.UserCollection IsNot Nothing) Then
					objDest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(objSrc.Authentication.UserCollection, oAppOption)
				End If
				If (objSrc.Authentication.TrackCollection IsNot Nothing) Then
					objDest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(objSrc.Authentication.TrackCollection)
				End If

			End If

			Return objDest
		End Function

	End Class
End Namespace
