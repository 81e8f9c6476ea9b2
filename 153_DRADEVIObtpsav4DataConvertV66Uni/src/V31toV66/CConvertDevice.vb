' Converts a V31 device and its device data into the V66 object model. DevicetoV66 copies the six
' identity fields of a device one by one into a new V66 device. DataDatatoV66 builds new V66
' device data and hands the address and authentication parts to the converters in the Address and
' UserAuth namespaces.
Option Strict Off
Option Explicit On

Namespace V31toV66
	Public Class CConvertDevice
		'Device ->V66
		Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

			Dim cBTDevice As New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

			'コピー
			cBTDevice.FWVersion = _Device.FWVersion
			cBTDevice.HostAddress = _Device.HostAddress
			cBTDevice.MacAddress = _Device.MacAddress
			cBTDevice.ModelName = _Device.ModelName
			cBTDevice.SysName = _Device.SysName
			cBTDevice.SysObjectId = _Device.SysObjectId

			Return cBTDevice

		End Function

		''' <summary>
		''' The V66 Address is always created, even when the source has none. Authentication stays
		''' unset unless the source has one. Inside it, each collection is converted only when the
		''' source collection exists, and oAppOption is passed on only to the user collection
		''' conversion.
		''' </summary>
		Public Shared Function DataDatatoV66(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData

			'Address
			dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAddress
			If Not source.Address Is Nothing Then
				If Not source.Address.AbbrCollection Is Nothing Then
					dest.Address.AbbrCollection = V31toV66.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
				End If
			End If

			If Not source.Authentication Is Nothing Then
				dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAuthentication

				With dest.Authentication
					' Passing Nothing as dest makes ConvertItem create and return a new V66
					' setting.
					.AuthSetting = V31toV66.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				End With
				If Not source.Authentication.UserCollection Is Nothing Then
					dest.Authentication.UserCollection = V31toV66.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If
				If Not source.Authentication.TrackCollection Is Nothing Then
					dest.Authentication.TrackCollection = V31toV66.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			Return dest
		End Function
	End Class
End Namespace
