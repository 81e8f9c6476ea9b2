' Builds V55 device objects from their V74 counterparts. DeviceToV55 copies the device identity
' fields. DataDataToV55 assembles the device data by handing the address-book and
' user-authentication parts to their per-type converters, skipping any part the source lacks.
Namespace V74toV55
Public Class CConvertDevice

    Public Shared Function DeviceToV55(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) _
                                As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
        Dim _DeviceV34 As DataObjectV55.CDevice

        ' Only these six identification fields are carried over, and the result is always a new
        ' object.
        _DeviceV34 = New DataObjectV55.CDevice()

        With _DeviceV34
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _DeviceV34

    End Function

    Public Shared Function DataDataToV55(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, _
                                         ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
                                As DataObjectV55.Device.CDeviceData
        Dim _DeviceDataV34 As DataObjectV55.Device.CDeviceData

        _DeviceDataV34 = New DataObjectV55.Device.CDeviceData

        ' The V55 address object is created even when the source has none, so Address is never
        ' Nothing in the result, even if the source Address is.
        _DeviceDataV34.Address = New DataObjectV55.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceDataV34.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceDataV34.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceDataV34.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication stays unassigned when the source has none; when it is
        ' present, _AppOption must be non-null because it is read here.
        If _DeviceData.Authentication IsNot Nothing Then
            _DeviceDataV34.Authentication = New DataObjectV55.Device.CAuthentication
            Dim isNeedConvertUserSelectToOnWithUserAuthentication As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Nothing goes to a ByRef parameter, so the new setting comes back only through the
            ' return value; the AppOption flag decides how a UserSelect track type is mapped.
            _DeviceDataV34.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedConvertUserSelectToOnWithUserAuthentication)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _DeviceDataV34.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' IsMonochrome is used only by the track conversion.
                _DeviceDataV34.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If
        Return _DeviceDataV34

    End Function

End Class
End Namespace
