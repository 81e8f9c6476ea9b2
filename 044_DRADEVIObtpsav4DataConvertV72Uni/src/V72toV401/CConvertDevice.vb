' Converts a V72 device and its device data into V401 objects, handing each address and
' authentication part to the converter classes under V72toV401. DeviceToV401 handles the device
' identity. DataDataToV401 handles the address book and user-authentication data, taking
' application options that decide how some user settings are converted.
Imports System
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV401
	Public Class CConvertDevice

#Region "<< DeviceToV401 >>"
		''' <summary>
		''' Returns a new V401 device carrying only the source's firmware version, host and MAC
		''' address, model name, system name and system object id.
		''' </summary>
		Public Shared Function DeviceToV401(ByVal _Device As DataObjectV72.CDevice) As DataObjectV401.CDevice
			Return New DataObjectV401.CDevice() With {.FWVersion = _Device.FWVersion, _
  .HostAddress = _Device.HostAddress, _
  .MacAddress = _Device.MacAddress, _
  .ModelName = _Device.ModelName, _
  .SysName = _Device.SysName, _
  .SysObjectId = _Device.SysObjectId}

		End Function
#End Region

#Region "<< DataDataToV401 >>"
		Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV401.Device.CDeviceData
			Dim _DD As New DataObjectV401.Device.CDeviceData
			' Address is always created, even when the source has none. Each of its three
			' collections is converted only when the source collection exists; otherwise it keeps
			' whatever the new CAddress starts with.
			_DD.Address = New DataObjectV401.Device.CAddress

			If _DeviceData.Address IsNot Nothing Then
			If _DeviceData.Address.AbbrCollection IsNot Nothing Then
				_DD.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
			End If
			If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
				_DD.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
			End If
			If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
				_DD.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If
		End If

			' Authentication is created only when the source has one. Its AuthSetting is then read
			' without a check, so it must be present.
			If _DeviceData.Authentication IsNot Nothing Then
				_DD.Authentication = New DataObjectV401.Device.CAuthentication

				' BulkFunctionConvertUserSelect decides how a "UserSelect" track type is resolved
				' inside CAuthSetting.ConvertItem. Passing Nothing as the destination makes that
				' method return a new object.
				Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
				_DD.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
																													 Nothing, IsNeedTrack)

				If _DeviceData.Authentication.UserCollection IsNot Nothing Then
					_DD.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
																																							_AppOption)
				End If

				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
					_DD.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
				End If
			End If

			Return _DD
		End Function
#End Region

	End Class
End Namespace
