' Builds V60 device objects from V74 ones. DeviceToV60 copies the identifying fields (firmware,
' host, MAC, model, system name and object id) into a new object. DataDataToV60 converts address
' book and authentication data by handing each sub-collection to the matching converter in the
' Address and UserAuth namespaces, and it skips any collection that is Nothing. The application
' option and the monochrome flag are passed through to the user and track converters, which use
' them in their own mapping.
Imports SourceV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DestV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V74toV60
    Public Class CConvertDevice

		Public Shared Function DeviceToV60(_Device As SourceV74.CDevice) As DestV60.CDevice
			Dim objdevice As New DestV60.CDevice
			objdevice.FWVersion = _Device.FWVersion
			objdevice.HostAddress = _Device.HostAddress
			objdevice.MacAddress = _Device.MacAddress
			objdevice.ModelName = _Device.ModelName
			objdevice.SysName = _Device.SysName
			objdevice.SysObjectId = _Device.SysObjectId
			Return objdevice
		End Function
		Public Shared Function DataDataToV60(_DeviceData As SourceV74.Device.CDeviceData _
			, ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			, ByVal IsMonochrome As Boolean) As DestV60.Device.CDeviceData
			Dim DeviceData As New DestV60.Device.CDeviceData

			' Address is always created, even when the source has none, so callers always get an
			' Address object whose collections may be unset. Authentication, by contrast, stays
			' Nothing when the source has none.
			DeviceData.Address = New DestV60.Device.CAddress
			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					DeviceData.Address.AbbrCollection = V74toV60.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					DeviceData.Address.GroupAbbrCollection = _
						V74toV60.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					DeviceData.Address.ProgramKeyCollection = _
						V74toV60.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			If Not _DeviceData.Authentication Is Nothing Then
				DeviceData.Authentication = New DestV60.Device.CAuthentication

				' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
				' whether a "UserSelect" track type turns into "OnWithUserAuthentication" or
				' "None".
				Dim IsUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
				' AuthSetting is converted without a Nothing check, so source Authentication is
				' expected to carry one. Passing Nothing as dest makes ConvertItem create a new
				' object.
				DeviceData.Authentication.AuthSetting _
				= V74toV60.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsUserSelect)
				If Not _DeviceData.Authentication.UserCollection Is Nothing Then
					DeviceData.Authentication.UserCollection _
					= V74toV60.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
				End If
				' Track conversion is the only call that receives IsMonochrome.
				If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
					DeviceData.Authentication.TrackCollection _
					= V74toV60.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
				End If
			End If

			Return DeviceData
		End Function
	End Class
End Namespace
