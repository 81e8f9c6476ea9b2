' Builds V345 device objects from V55 ones. DeviceToV345 copies the device's identity fields,
' while DataDataToV345 converts the stored data by handing each address and authentication part to
' the matching converter class in the V55toV345 namespace, passing the application options through
' where user conversion and track handling depend on them.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.UserAuth

Namespace V55toV345
	Public Class CConvertDevice

		Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
			Dim V345Device As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice

			With V345Device
				' Only these six identity fields are carried over; every other member of the new
				' V345 device keeps the value its constructor gives it.
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With

			Return V345Device
		End Function

		Public Shared Function DataDataToV345(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, ByVal _AppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
			Dim v345DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
			' Address is always created, so the result never has a Nothing Address even when the
			' source has none; each sub-collection is converted only when the source holds it,
			' otherwise the new CAddress's default stays.
			v345DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CAddress
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then
					v345DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
					v345DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
					v345DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Authentication is created only when the source has one, and in that case the source
			' AuthSetting and _AppOption must be non-null, since both are read unchecked.
			If _DeviceData.Authentication IsNot Nothing Then
				v345DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.CAuthentication
				' This flag decides how a "UserSelect" track type is resolved in
				' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication", False gives
				' "None". Passing Nothing as dest makes that method create a new V345 setting.
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
				v345DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					v345DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					v345DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If
			Return v345DeviceData
		End Function
	End Class
End Namespace
