' Builds V30 device objects from V55 ones. DeviceToV30 copies the identifying device fields.
' DataDataToV30 copies address and authentication data by calling the per-area converters in the
' Address and UserAuth namespaces, passing the application option along so those converters can
' resolve user-selectable settings.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V55toV30
	Public Class CConvertDevice

		''' <summary>
		''' copy device info from V55 to V30.
		''' </summary>
		''' <param name="_Device">object of V55.</param>
		''' <returns>an object of V30.</returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
			' Always returns a new V30 device, and only these six fields are copied into it.
			Dim devRet As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = Nothing

			devRet = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

			devRet.FWVersion = _Device.FWVersion
			devRet.HostAddress = _Device.HostAddress
			devRet.MacAddress = _Device.MacAddress
			devRet.ModelName = _Device.ModelName
			devRet.SysName = _Device.SysName
			devRet.SysObjectId = _Device.SysObjectId

			Return devRet
		End Function

		''' <summary>
		''' copy device data from V55 to V30.
		''' </summary>
		''' <param name="_DeviceData">object of V55.</param>
		''' <param name="_AppOption">object of application option.</param>
		''' <returns>object of V30.</returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, _
        ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
			Dim Ret As v3.DataObjectV30.Device.CDeviceData = Nothing
			Dim DevDataRet As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData

			Try
				' The address object is created even when the source has none, so a returned
				' result always has an Address. Each sub-collection is converted only when present
				' and otherwise keeps the V30 default.
				DevDataRet.Address = New v3.DataObjectV30.Device.CAddress

				If Not _DeviceData.Address Is Nothing Then
					If Not _DeviceData.Address.AbbrCollection Is Nothing Then

						DevDataRet.Address.AbbrCollection = _
                        DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
					End If

					If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
						DevDataRet.Address.GroupAbbrCollection = _
						DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
					End If

					If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
						DevDataRet.Address.ProgramKeyCollection = _
						DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
					End If
				End If

				' Authentication is created only when the source has one; otherwise the result
				' keeps whatever the V30 constructor gives.
				If Not _DeviceData.Authentication Is Nothing Then
					DevDataRet.Authentication = New v3.DataObjectV30.Device.CAuthentication
					' This flag decides, inside CAuthSetting.ConvertItem, whether a "UserSelect"
					' track type becomes "OnWithUserAuthentication" or "None". Passing Nothing as
					' the destination makes ConvertItem create a new setting.
					Dim bNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
					DevDataRet.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)
					If Not _DeviceData.Authentication.UserCollection Is Nothing Then
						' The user conversion receives the whole application option, not just the
						' track flag.
						DevDataRet.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
					End If

					If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
						DevDataRet.Authentication.TrackCollection = _
                        DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
					End If

				End If

				Ret = DevDataRet

			Catch ex As Exception
				' Any failure is passed on to the caller, so no partly filled object is returned.
				Throw
			End Try
			Return Ret
		End Function


	End Class
End Namespace
