' Converts V345 device records to V70 ones. DevicetoV70 copies the device identity fields.
' DataDatatoV70 builds the device data by handing each address and authentication part to the
' matching V345toV70 converter, and skips any part that is Nothing in the source.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DeviceV70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports CommonV70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports CommonFunc = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V345toV70


Namespace V345toV70
Public Class CConvertDevice
    ''' <summary>
    ''' Creates a new V70 device and copies six identity values across, from firmware version to
    ''' system object id.
    ''' </summary>
    Public Shared Function DevicetoV70(ByVal _Device As CDevice) As DataObjectV70.CDevice
        Dim _devicev70 As New DataObjectV70.CDevice
        _devicev70.FWVersion = _Device.FWVersion
        _devicev70.HostAddress = _Device.HostAddress
        _devicev70.MacAddress = _Device.MacAddress
        _devicev70.ModelName = _Device.ModelName
        _devicev70.SysName = _Device.SysName
        _devicev70.SysObjectId = _Device.SysObjectId

        Return _devicev70
    End Function
    Public Shared Function DataDatatoV70(ByVal _DeviceData As Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV70.Device.CDeviceData
        Dim _devicedatav70 As New DataObjectV70.Device.CDeviceData
        ' The V70 Address is created even when the source has none, so the result always has an
        ' Address; its collections keep their defaults for any source collection that is Nothing.
        _devicedatav70.Address = New DeviceV70.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _devicedatav70.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _devicedatav70.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _devicedatav70.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Authentication is only created when the source has one; otherwise it stays as the new
        ' CDeviceData left it.
        If _DeviceData.Authentication IsNot Nothing Then
            _devicedatav70.Authentication = New DeviceV70.CAuthentication
            ' Passing Nothing makes CAuthSetting.ConvertItem allocate the destination, so the
            ' result holds a fresh V70 setting.
            _devicedatav70.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The app option goes only to the user conversion, and the monochrome flag only to
                ' the track conversion.
                _devicedatav70.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _devicedatav70.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return _devicedatav70
    End Function

End Class
End Namespace
