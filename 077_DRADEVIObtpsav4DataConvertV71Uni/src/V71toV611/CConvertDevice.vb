' Converts a V71 device snapshot into a V611 one. DevicetoV611 copies the six identity fields
' unchanged. DataDatatoV611 rebuilds the address book and authentication sections by handing each
' part to its converter under V71toV611.Address or V71toV611.UserAuth. A source part that is
' Nothing is skipped, so the matching V611 property keeps whatever the new object was constructed
' with. The app option and the monochrome flag are passed down to the user, track and auth-setting
' converters.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region


Namespace V71toV611

	''' <summary>
	''' Builds V611 device objects from V71 ones. Each call returns new objects and leaves the
	''' source untouched.
	''' </summary>
	Public Class CConvertDevice

#Region " Constructor "

#End Region

#Region " Properties "

#End Region

#Region " Public Method "

		''' <summary>
		''' Convert Device data
		''' </summary>
		''' <param name="_Device">CDevice for MFP</param>
		''' <remarks></remarks>
		''' <history> 
		''' </history>
		Public Shared Function DevicetoV611(ByVal _Device As DataObjectV71.CDevice) As DataObjectV611.CDevice

			' _Device must not be Nothing, because every field is read directly from it.
			Return New DataObjectV611.CDevice() _
			With {.FWVersion = _Device.FWVersion, _
				  .HostAddress = _Device.HostAddress, _
				  .MacAddress = _Device.MacAddress, _
				  .ModelName = _Device.ModelName, _
				  .SysName = _Device.SysName, _
				  .SysObjectId = _Device.SysObjectId}

		End Function
		''' <summary>
		''' Convert Device's Devicedata
		''' </summary>
		''' <param name="_DeviceData">CDeviceData for MFP</param>
		''' <remarks></remarks>
		''' <history> 
		''' </history>
		Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV71.Device.CDeviceData, _
											ByVal _AppOption As CAppOption, _
											ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData

			Dim _NewDeviceData As New DataObjectV611.Device.CDeviceData()

			' Address is created before any check, so the result always has an Address even when
			' the source has none. Authentication, by contrast, is only set when the source has
			' one.
			_NewDeviceData.Address = New DataObjectV611.Device.CAddress()

			If (Not _DeviceData.Address Is Nothing) Then

				If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
					_NewDeviceData.Address.AbbrCollection = DataConvertV71.UnityToUnity.V71toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
					_NewDeviceData.Address.GroupAbbrCollection = DataConvertV71.UnityToUnity.V71toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
					_NewDeviceData.Address.ProgramKeyCollection = DataConvertV71.UnityToUnity.V71toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If

			End If

			If (Not _DeviceData.Authentication Is Nothing) Then

				_NewDeviceData.Authentication = New DataObjectV611.Device.CAuthentication()

				' _AppOption must not be Nothing here. Its BulkFunctionConvertUserSelect value
				' becomes IsNeedTrack. When True, a V71 track type of "UserSelect" becomes
				' "OnWithUserAuthentication"; when False, it becomes "None".
				Dim bNeedConvertPublicUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
				_NewDeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V71toV611.UserAuth.CAuthSetting.ConvertItem(source:=_DeviceData.Authentication.AuthSetting, dest:=Nothing, IsNeedTrack:=bNeedConvertPublicUserSelect)

				If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
					_NewDeviceData.Authentication.UserCollection = DataConvertV71.UnityToUnity.V71toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If

				If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
					' IsMonochrome reaches only the track converter. There, on a monochrome model
					' with BulkFunctionConvertTrueIsColor False, a copy, print or print-send limit
					' of "All" becomes "BlackOnly".
					_NewDeviceData.Authentication.TrackCollection = DataConvertV71.UnityToUnity.V71toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
				End If

			End If

			Return _NewDeviceData

		End Function

#End Region

#Region " Private Method "

#End Region

	End Class

End Namespace
