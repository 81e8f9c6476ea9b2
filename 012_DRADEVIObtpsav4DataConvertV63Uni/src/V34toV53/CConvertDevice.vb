' Builds version-53 device objects from version-34 ones by copying fields one to one. DevicetoV53
' carries over the identity fields of a device. DataDatatoV53 rebuilds the device data and hands
' the address, authentication setting, user and track parts to the converters in the Address and
' UserAuth namespaces. Neither method keeps state, so they can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V34toV53.UserAuth


Namespace V34toV53

	Public Class CConvertDevice
		Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice

			Dim objDeviceV53 As New DataObjectV53.CDevice

			objDeviceV53.FWVersion = _Device.FWVersion

			objDeviceV53.HostAddress = _Device.HostAddress
			objDeviceV53.MacAddress = _Device.MacAddress
			objDeviceV53.ModelName = _Device.ModelName
			objDeviceV53.SysName = _Device.SysName
			objDeviceV53.SysObjectId = _Device.SysObjectId

			Return objDeviceV53
		End Function


		''' <summary>
		''' Address is created even when the source has none, so the result always carries an
		''' address object; Authentication is only created when the source has one.
		''' </summary>
		Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, oAppOption As CAppOption) As DataObjectV53.Device.CDeviceData
			Dim objDeviceV53Data As New DataObjectV53.Device.CDeviceData

			'Address
			objDeviceV53Data.Address = New DataObjectV53.Device.CAddress
			If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
				objDeviceV53Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			'Authentication
			If Not source.Authentication Is Nothing Then
				objDeviceV53Data.Authentication = New DataObjectV53.Device.CAuthentication
				' Passing Nothing as dest makes ConvertItem build a fresh setting; the source
				' setting must not be Nothing because ConvertItem reads its fields directly.
				objDeviceV53Data.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				If (Not source.Authentication.UserCollection Is Nothing) Then
					objDeviceV53Data.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If
				If (Not source.Authentication.TrackCollection Is Nothing) Then
					objDeviceV53Data.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return objDeviceV53Data
		End Function


	End Class

End Namespace
