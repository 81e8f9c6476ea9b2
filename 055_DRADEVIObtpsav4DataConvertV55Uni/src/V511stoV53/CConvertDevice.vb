' Converts the top-level device record and its data from the V511s object model into V53.
' DevicetoV53 copies the device identity fields into a new object. DataDatatoV53 builds new device
' data and hands the address-book and user-authentication parts to the converters in the
' v511sToV53 namespaces. It passes the application option only to the user conversion and the
' monochrome flag only to the track conversion.
Namespace V511stoV53
Public Class CConvertDevice

#Region "Device to Device.V53"
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV53.CDevice

        Dim _DeviceV53 As New DataObjectV53.CDevice()

        _DeviceV53.FWVersion = _Device.FWVersion
        _DeviceV53.HostAddress = _Device.HostAddress
        _DeviceV53.MacAddress = _Device.MacAddress
        _DeviceV53.ModelName = _Device.ModelName
        _DeviceV53.SysName = _Device.SysName
        _DeviceV53.SysObjectId = _Device.SysObjectId

        Return _DeviceV53
    End Function

    Public Shared Function DataDatatoV53( _
        ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

        Dim _DeviceDataV53 As New DataObjectV53.Device.CDeviceData()

        ' Address
        _DeviceDataV53.Address = New DataObjectV53.Device.CAddress()

		' Address is always created, even when the source has none. Each address collection is
		' converted only when the source has it; otherwise it keeps whatever the new CAddress
		' holds.
		If (_DeviceData.Address IsNot Nothing) Then
			If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
				_DeviceDataV53.Address.AbbrCollection = v511sToV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
			End If
			If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
				_DeviceDataV53.Address.GroupAbbrCollection = v511sToV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
			End If
			If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
				_DeviceDataV53.Address.ProgramKeyCollection = v511sToV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
			End If
		End If

        ' User Auth
		If (_DeviceData.Authentication IsNot Nothing) Then
			_DeviceDataV53.Authentication = New DataObjectV53.Device.CAuthentication()
			' Authentication is only built when the source has it. Passing Nothing makes
			' ConvertItem create a fresh V53 setting instead of filling an existing one.
			_DeviceDataV53.Authentication.AuthSetting = v511sToV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
			If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
				_DeviceDataV53.Authentication.UserCollection = v511sToV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
			End If
			If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
				_DeviceDataV53.Authentication.TrackCollection = v511sToV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
			End If
		End If

        Return _DeviceDataV53
    End Function
#End Region

End Class




End Namespace
