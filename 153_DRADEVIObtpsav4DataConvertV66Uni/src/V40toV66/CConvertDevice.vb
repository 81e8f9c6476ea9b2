' Converts V40 device objects into their V66 counterparts. DevicetoV66 copies a device's identity
' fields. DataDatatoV66 builds device data by passing the address and authentication sections to
' the per-section converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V40toV66.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V40toV66
	Public Class CConvertDevice
		''' <summary>
		''' Copies the six identity fields one to one into a new V66 device. Nothing else on it is
		''' set.
		''' </summary>
		Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) _
			As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

			Dim objDestDevice As New DataObjectV66.CDevice

			objDestDevice.FWVersion = _Device.FWVersion
			objDestDevice.HostAddress = _Device.HostAddress
			objDestDevice.MacAddress = _Device.MacAddress
			objDestDevice.ModelName = _Device.ModelName
			objDestDevice.SysName = _Device.SysName
			objDestDevice.SysObjectId = _Device.SysObjectId

			Return objDestDevice
		End Function


		Public Shared Function DataDatatoV66(ByVal source As DataObjectV40.Device.CDeviceData, _
																ByVal oAppOption As CAppOption) As DataObjectV66.Device.CDeviceData

			Dim dest As New DataObjectV66.Device.CDeviceData


			' The address container is always created, so the result's Address is never Nothing.
			' Its abbreviation collection stays unset unless the source has one.
			dest.Address = New DataObjectV66.Device.CAddress
			If Not source.Address Is Nothing Then
				If Not source.Address.AbbrCollection Is Nothing Then
					dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
				End If
			End If

			' Authentication stays Nothing on the result when the source has none. Otherwise the
			' user and track collections are converted only when present.
			If Not source.Authentication Is Nothing Then

				dest.Authentication = New DataObjectV66.Device.CAuthentication

				With dest.Authentication
					' Passing Nothing makes ConvertItem create a new V66 setting.
					.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

					If Not source.Authentication.UserCollection Is Nothing Then
						dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
					End If

                    If Not source.Authentication.TrackCollection Is Nothing Then
                        dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If

                End With
			End If

		
			Return dest
		End Function


	End Class
End Namespace
