' Converts v3.1 device objects into new v5211 objects. Devicetov5211 copies the device identity
' fields one by one. DataDatatov5211 builds the device data and hands the address and
' authentication parts to the per-area converters under UnityToUnity.V31tov5211. The application
' option is passed only to the user converter. Where a source part is Nothing, that conversion is
' skipped and the destination part keeps its default.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Namespace V31tov5211
	Public Class CConvertDevice


#Region "Conversion Device"

		''' <summary>
		''' Conversion Device From v31 to v5211
		''' </summary>
		Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
			' A new v5211 object is built on every call; the source's fields are only read.
			Dim oDeviceObj As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice


			oDeviceObj.FWVersion = _Device.FWVersion
			oDeviceObj.HostAddress = _Device.HostAddress
			oDeviceObj.MacAddress = _Device.MacAddress
			oDeviceObj.ModelName = _Device.ModelName
			oDeviceObj.SysName = _Device.SysName
			oDeviceObj.SysObjectId = _Device.SysObjectId

			Return oDeviceObj
		End Function

#End Region

		Public Shared Function DataDatatov5211(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData,
									ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

			' Address
			dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress
			' Address is always created, so callers get a non-Nothing Address even when the source
			' has none; only the abbreviation collection depends on the source.
			If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
				dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
			End If

			' Authentication
			If Not source.Authentication Is Nothing Then
				' V3.1
				dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication
				' Passing Nothing as dest makes ConvertItem allocate the setting. Its source
				' AuthSetting is read without a Nothing check, so it must exist whenever
				' Authentication does.
				dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
				If Not source.Authentication.UserCollection Is Nothing Then
					' Only the user collection receives oAppOption.
					dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
				End If
				If Not source.Authentication.TrackCollection Is Nothing Then
					dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V31tov5211.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
				End If
			End If

			' When the source has no Authentication, dest.Authentication is not assigned here.
			Return dest
		End Function

    End Class
End Namespace
