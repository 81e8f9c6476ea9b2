' Builds V61 device objects from V422 ones. DevicetoV61 copies the device identity fields.
' DataDatatoV61 assembles the device data by delegating the address book and user authentication
' parts to per-area converters, passing the application option only to the user converter and the
' monochrome flag only to the track converter.
Imports v22Plug = DRADEVIO.bt.psa.v2.Plugin
Imports v4V422Obj = DRADEVIO.bt.psa.v4.DataObjectV422
Imports v4V61Obj = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V422toV61
Public Class CConvertDevice

    Public Shared Function DevicetoV61(ByVal _Device As v4V422Obj.CDevice) As v4V61Obj.CDevice
        ' Only the six identity fields are carried over; every other member of the new device
        ' keeps what its constructor gives it.
        Dim Device As New v4V61Obj.CDevice
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId
        Return Device
    End Function


    Public Shared Function DataDatatoV61(ByVal _DeviceData As v4V422Obj.Device.CDeviceData, ByVal oAppOption As v22Plug.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4V61Obj.Device.CDeviceData
        Dim devicedata As New v4V61Obj.Device.CDeviceData

        'アドレス帳
        devicedata.Address = New v4V61Obj.Device.CAddress
        ' The Address object above is created even when the source has none, so the result always
        ' has one. Each collection is converted only when present in the source, and is otherwise
        ' left as the new object holds it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then devicedata.Address.AbbrCollection = V422toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then devicedata.Address.GroupAbbrCollection = V422toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then devicedata.Address.ProgramKeyCollection = V422toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If

        ''認証

        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication stays unset when the source has none.
            devicedata.Authentication = New v4V61Obj.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a new setting. AuthSetting itself
            ' is read without a Nothing check, so it must be set.
            devicedata.Authentication.AuthSetting = V422toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then devicedata.Authentication.UserCollection = _
                V422toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then devicedata.Authentication.TrackCollection = _
                V422toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If

        Return devicedata
    End Function

End Class
End Namespace
