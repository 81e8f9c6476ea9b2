' Builds V67 device objects from V42 ones. DevicetoV67 copies six identity fields of a device.
' DataDatatoV67 builds a V67 device-data object and hands its address-book and authentication
' parts to the per-area converters in the Address and UserAuth namespaces. The app options go only
' to the user converter, and the monochrome flag only to the track converter. Collections are
' converted only when their V42 counterpart is non-Nothing; otherwise the V67 property keeps the
' new object's default.
Namespace V42toV67
	''' <summary>
	''' IOPSA機器のデータのバージョンコンバートを行うクラス
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' IOPSA機器の情報のバージョンコンバートを行う
		''' </summary>
		''' <param name="_Device">変換するDevice情報</param>
		''' <returns>変換したデータ</returns>
		''' <remarks></remarks>
		Public Shared Function DevicetoV67(ByVal _Device As DataObjectV42.CDevice) As DataObjectV67.CDevice
			Dim retvalue As New DataObjectV67.CDevice

			retvalue.FWVersion = _Device.FWVersion
			retvalue.HostAddress = _Device.HostAddress
			retvalue.MacAddress = _Device.MacAddress
			retvalue.ModelName = _Device.ModelName
			retvalue.SysName = _Device.SysName
			retvalue.SysObjectId = _Device.SysObjectId

			Return retvalue
		End Function

		''' <summary>
		''' IOPSA機器のデータのバージョンコンバートを行う
		''' </summary>
		''' <param name="_DeviceData">変換するDeviceData情報</param>
		''' <returns>変換したデータ</returns>
		''' <remarks></remarks>
		Public Shared Function DataDatatoV67(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.CDeviceData
			Dim retvalue As New DataObjectV67.Device.CDeviceData

			' Address is always created, even when the V42 data has none, so the result never has
			' a Nothing Address.
			retvalue.Address = New DataObjectV67.Device.CAddress
			If _DeviceData.Address Is Nothing = False Then
				If _DeviceData.Address.AbbrCollection Is Nothing = False Then
					retvalue.Address.AbbrCollection = V42toV67.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If
				If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
					retvalue.Address.GroupAbbrCollection = V42toV67.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If
				If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
					retvalue.Address.ProgramKeyCollection = V42toV67.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If

			' Authentication, unlike Address, is created only when the V42 data has one.
			If _DeviceData.Authentication Is Nothing = False Then
				retvalue.Authentication = New DataObjectV67.Device.CAuthentication
				' Passing Nothing as dest makes ConvertItem allocate a fresh V67 setting. The V42
				' AuthSetting has to be non-Nothing, since its members are read directly.
				retvalue.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
				If _DeviceData.Authentication.UserCollection Is Nothing = False Then
					' The app options reach only the user conversion.
					retvalue.Authentication.UserCollection = V42toV67.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
				End If
				If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
					' The monochrome flag reaches only the track conversion.
					retvalue.Authentication.TrackCollection = V42toV67.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
				End If
			End If

			Return retvalue
		End Function
	End Class
End Namespace
