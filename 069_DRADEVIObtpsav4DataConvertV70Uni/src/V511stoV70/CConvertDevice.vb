' Builds V70 device objects from V511s ones. DevicetoV70 copies a device's identifying fields.
' DataDatatoV70 assembles the address book and authentication data by handing each non-null source
' collection to the matching V511stoV70 converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V511stoV70
	Public Class CConvertDevice

		''' <summary>
		''' Copies only these six identity fields into a new V70 device; _Device must be non-null.
		''' </summary>
		Public Shared Function DevicetoV70(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV70.CDevice

			Dim oDevice As New DataObjectV70.CDevice

			oDevice.FWVersion = _Device.FWVersion
			oDevice.HostAddress = _Device.HostAddress
			oDevice.MacAddress = _Device.MacAddress
			oDevice.ModelName = _Device.ModelName
			oDevice.SysName = _Device.SysName
			oDevice.SysObjectId = _Device.SysObjectId

			Return oDevice

		End Function

		Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV70.Device.CDeviceData

			Dim oDeviceDate As New DataObjectV70.Device.CDeviceData()
			' Address is always created, even when the source has none. Callers therefore get a
			' non-null Address whose collections stay at their defaults wherever the source
			' collection is Nothing.
			oDeviceDate.Address = New DataObjectV70.Device.CAddress()
			If Not _DeviceData.Address Is Nothing Then
				'アドレスデータのコレクションを取得
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					oDeviceDate.Address.AbbrCollection = UnityToUnity.V511stoV70.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					oDeviceDate.Address.GroupAbbrCollection = UnityToUnity.V511stoV70.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					oDeviceDate.Address.ProgramKeyCollection = UnityToUnity.V511stoV70.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Unlike Address, Authentication is only set when the source has one; otherwise it
			' keeps whatever a new CDeviceData holds by default.
			If Not _DeviceData.Authentication Is Nothing Then
				oDeviceDate.Authentication = New DataObjectV70.Device.CAuthentication()
				With oDeviceDate.Authentication
					' Passing Nothing as dest makes ConvertItem create a fresh CAuthSetting.
					' oAppOption goes only to the user conversion, and IsMonochrome only to the
					' track conversion.
					.AuthSetting = UnityToUnity.V511stoV70.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
					If Not _DeviceData.Authentication.UserCollection Is Nothing Then
						oDeviceDate.Authentication.UserCollection = UnityToUnity.V511stoV70.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
					End If
					If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
						oDeviceDate.Authentication.TrackCollection = UnityToUnity.V511stoV70.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
					End If
				End With
			End If

			Return oDeviceDate
		End Function

	End Class
End Namespace
