' Gives the top-level entry points for moving a V50 device snapshot to V611. DevicetoV611 copies
' the device identity fields into a new V611 device. DataDatatoV611 builds the device data by
' passing each address collection and the authentication block to the converters in the Address
' and UserAuth namespaces. It skips any source section that is Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611.Address
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611


Namespace V50toV611
Public Class CConvertDevice
    Public Shared Function DevicetoV611(ByVal _Device As V50.CDevice) As V611.CDevice
        ' Only these identity fields are carried; every other V611 property keeps whatever the new
        ' object starts with.
        Dim _DeviceV611 As V611.CDevice = New V611.CDevice
        ''Main
        _DeviceV611.FWVersion = _Device.FWVersion
        _DeviceV611.HostAddress = _Device.HostAddress
        _DeviceV611.MacAddress = _Device.MacAddress
        _DeviceV611.ModelName = _Device.ModelName
        _DeviceV611.SysName = _Device.SysName
        _DeviceV611.SysObjectId = _Device.SysObjectId
        Return _DeviceV611
    End Function
    '' DeviceData
    Public Shared Function DataDatatoV611(ByVal _DeviceData As V50.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V611.Device.CDeviceData
        Dim _DeviceDataV611 As V611.Device.CDeviceData = New V611.Device.CDeviceData
        ''Main
        '' address
        _DeviceDataV611.Address = New V611.Device.CAddress
        If (_DeviceData.Address IsNot Nothing) Then
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                _DeviceDataV611.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                _DeviceDataV611.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                _DeviceDataV611.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication stays unset in the result when the source has none.
        If (_DeviceData.Authentication IsNot Nothing) Then
            _DeviceDataV611.Authentication = New V611.Device.CAuthentication
            ' Passing Nothing makes ConvertItem create the setting. AuthSetting itself is not
            ' checked for Nothing, so it must be present whenever Authentication is.
            _DeviceDataV611.Authentication.AuthSetting = V50toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                ' The app options and the monochrome flag go to the user conversion; track
                ' conversion below receives only the monochrome flag.
                _DeviceDataV611.Authentication.UserCollection = V50toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                _DeviceDataV611.Authentication.TrackCollection = V50toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _DeviceDataV611
    End Function
End Class
End Namespace
