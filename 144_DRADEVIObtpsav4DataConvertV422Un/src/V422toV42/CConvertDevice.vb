' Converts V422 device objects into new V42 objects. DeviceToV42 copies the six identity fields.
' DataDataToV42 builds the address and authentication sections and delegates each sub-collection
' and the auth setting to converters reached through the DataConvert alias.
Imports DataObjectV42D = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV422D = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV42

Namespace V422toV42
	Public Class CConvertDevice
#Region "From DataObjectV422D to DataObjectV42D"
		Public Shared Function DeviceToV42(ByVal _Device As DataObjectV422D.CDevice) As DataObjectV42D.CDevice
			Dim desDevice As New DataObjectV42D.CDevice
			desDevice.FWVersion = _Device.FWVersion
			desDevice.HostAddress = _Device.HostAddress
			desDevice.MacAddress = _Device.MacAddress
			desDevice.ModelName = _Device.ModelName
			desDevice.SysName = _Device.SysName
			desDevice.SysObjectId = _Device.SysObjectId

			Return desDevice
		End Function
		''' <summary>
		''' Only Address and Authentication are set on the returned object.
		''' </summary>
		Public Shared Function DataDataToV42(ByVal _DeviceData As DataObjectV422D.Device.CDeviceData) As DataObjectV42D.Device.CDeviceData
			Dim desDeviceData As New DataObjectV42D.Device.CDeviceData

			' Address is always created, even when the source has none, so callers get a
			' non-Nothing Address. Each collection is converted only when the source's collection
			' is present; otherwise it keeps the V42 default.
			desDeviceData.Address = New DataObjectV42D.Device.CAddress
			If _DeviceData.Address IsNot Nothing Then
				If _DeviceData.Address.AbbrCollection IsNot Nothing Then _
					desDeviceData.Address.AbbrCollection = DataConvert.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _
					desDeviceData.Address.GroupAbbrCollection = DataConvert.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _
					desDeviceData.Address.ProgramKeyCollection = DataConvert.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If

			' Authentication, unlike Address, stays Nothing when the source has none.
			If _DeviceData.Authentication IsNot Nothing Then
				desDeviceData.Authentication = New DataObjectV42D.Device.CAuthentication
				' Passing Nothing as dest makes ConvertItem build a new setting. The source
				' AuthSetting must not be Nothing, because it is read without a check.
				desDeviceData.Authentication.AuthSetting = DataConvert.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
				If _DeviceData.Authentication.UserCollection IsNot Nothing Then _
					desDeviceData.Authentication.UserCollection = DataConvert.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
				If _DeviceData.Authentication.TrackCollection IsNot Nothing Then _
					desDeviceData.Authentication.TrackCollection = DataConvert.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
			End If


			Return desDeviceData
		End Function
#End Region

	End Class
End Namespace
