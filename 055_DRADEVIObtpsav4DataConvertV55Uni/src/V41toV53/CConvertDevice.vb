' Turns V41 device identity and device data into new V53 objects. DevicetoV53 copies six
' identification properties. DataDatatoV53 builds a new data object whose address collections and
' authentication parts are produced by the converter classes in the Address and UserAuth
' namespaces. It skips each source part that is Nothing.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V41toV53
	Public Class CConvertDevice

		Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

			' Only these six properties are carried over; anything else on the V53 device keeps
			' its initial value.
			Dim _V53Device As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

			_V53Device.FWVersion = _Device.FWVersion
			_V53Device.HostAddress = _Device.HostAddress
			_V53Device.MacAddress = _Device.MacAddress
			_V53Device.ModelName = _Device.ModelName
			_V53Device.SysName = _Device.SysName
			_V53Device.SysObjectId = _Device.SysObjectId

			Return _V53Device

		End Function


		Public Shared Function DataDatatoV53(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
			Dim _V53DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

			' Address is always created, so the result never has a Nothing address even when the
			' source has none; collections missing in the source are left untouched.
			_V53DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress

			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					_V53DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					_V53DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					_V53DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			If Not _DeviceData.Authentication Is Nothing Then
				_V53DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
				With _V53DeviceData.Authentication
					' Passing Nothing as dest makes CAuthSetting.ConvertItem build a new setting;
					' the source AuthSetting itself is not checked for Nothing.
					.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
					If Not _DeviceData.Authentication.UserCollection Is Nothing Then
						' The application option object reaches only the user collection
						' conversion.
						.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
					End If
					If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
						.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
					End If
				End With
			End If

			Return _V53DeviceData

		End Function

	End Class
End Namespace
