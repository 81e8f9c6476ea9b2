' Maps a V54 device and its device data to new V72 objects. DevicetoV72 copies the device identity
' fields. DataDatatoV72 builds the address and authentication parts by handing each collection to
' the matching V54-to-V72 converter, passing along the application option and the monochrome flag
' that some of those converters take.
Imports KMBasicDataV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports KMDeviceV54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports KMBasicDataV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports KMDeviceV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V54toV72
	Public Class CConvertDevice

		''' <summary>
		''' Copies six identity fields into a fresh V72 device; _Device must not be Nothing.
		''' </summary>
		Public Shared Function DevicetoV72(ByVal _Device As KMDeviceV54.CDevice) As KMDeviceV72.CDevice
			Dim returnValue As New KMDeviceV72.CDevice
			With returnValue
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return returnValue
		End Function

		Public Shared Function DataDatatoV72(ByVal _DeviceData As KMBasicDataV54.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As KMBasicDataV72.CDeviceData
			Dim returnValue As New KMBasicDataV72.CDeviceData
			' The V72 Address is always created, even when the source has none, so callers get an
			' empty address block rather than Nothing; each collection is converted only when
			' present and otherwise keeps its V72 default.
			returnValue.Address = New KMBasicDataV72.CAddress
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then returnValue.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then returnValue.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then returnValue.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If
			' Unlike Address, Authentication stays Nothing when the source has none; when it is
			' present, _AppOption must be set, because its user-select option is read here.
			If _DeviceData.Authentication IsNot Nothing Then
				returnValue.Authentication = New KMBasicDataV72.CAuthentication
				Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

				' Nothing is passed as dest, so ConvertItem creates the V72 auth setting and its
				' return value is what gets stored; the option value decides how a user-select
				' track type is mapped.
				returnValue.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then returnValue.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then returnValue.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
			End If
			Return returnValue
		End Function

	End Class
End Namespace
