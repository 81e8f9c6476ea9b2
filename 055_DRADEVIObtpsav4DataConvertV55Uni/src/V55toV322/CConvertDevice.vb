' Converts a V55 device record and its device data into new V322 objects. DeviceToV322 copies only
' the identifying fields. DataDataToV322 builds the address book and authentication parts by
' handing each collection to the matching converter in the Address and UserAuth namespaces.
' CCommon.GetEditFlag translates edit-state enum values between the two models.
Namespace V55toV322


Public Class CConvertDevice

	''' <summary>
	''' Copies six identity fields into a new V322 device: firmware version, host and MAC address,
	''' model name, system name and object id. No other device data is carried over here.
	''' </summary>
	Public Shared Function DeviceToV322(ByVal _Device As DataObjectV55.CDevice) As DataObjectV322.CDevice

		Dim pTarget As DataObjectV322.CDevice

		pTarget = New DataObjectV322.CDevice()

		pTarget.FWVersion = _Device.FWVersion
		pTarget.HostAddress = _Device.HostAddress
		pTarget.MacAddress = _Device.MacAddress
		pTarget.ModelName = _Device.ModelName
		pTarget.SysName = _Device.SysName
		pTarget.SysObjectId = _Device.SysObjectId

		'Return
		Return pTarget

	End Function

	Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV322.Device.CDeviceData

		Dim pTarget As DataObjectV322.Device.CDeviceData

		'Create Object
		pTarget = New DataObjectV322.Device.CDeviceData()
		' The address container is always created, even when the source has no address data, so
		' the result from this method never has a Nothing Address. Each of its collections is
		' converted only when the matching source collection exists; otherwise it keeps the value
		' the new CAddress gives it.
		pTarget.Address = New DataObjectV322.Device.CAddress()

		'Address
		If Not _DeviceData.Address Is Nothing Then
			If Not _DeviceData.Address.AbbrCollection Is Nothing Then
				pTarget.Address.AbbrCollection = DataConvertV55.UnityToUnity.V55toV322.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
			End If
			If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
				pTarget.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V55toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
			End If
			If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
				pTarget.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V55toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If
		End If

		'Authentication
		If Not _DeviceData.Authentication Is Nothing Then
			pTarget.Authentication = New DataObjectV322.Device.CAuthentication()
			' AuthSetting is built from scratch because dest is passed as Nothing. The app
			' option's bulk flag decides whether a user-selected track type becomes tracking with
			' user authentication or no tracking. Authentication is created only when the source
			' has one; otherwise it stays as the new CDeviceData leaves it.
			pTarget.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V55toV322.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

			If Not _DeviceData.Authentication.UserCollection Is Nothing Then
				pTarget.Authentication.UserCollection = DataConvertV55.UnityToUnity.V55toV322.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
			End If
			If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
				pTarget.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V55toV322.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
			End If
		End If

		'Return
		Return pTarget

	End Function

End Class

End Namespace

Namespace V55toV322.Common
	Public Class CCommon

		''' <summary>
		''' Maps each V55 edit flag to the V322 member of the same name. A value outside the seven
		''' listed cases leaves the Select without a Return, so the function then yields the enum's
		''' default value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
