' Converts a device's identity and its device data from the V66 model into the V66s model.
' DevicetoV66s copies identification fields into a new device object. DataDatatoV66s builds a new
' data object: it always attaches a fresh Address, and it converts each address or authentication
' collection only when the source has it, handing the work to the per-type converters in the
' Address and UserAuth namespaces. Options from CAppOption and the IsMonochrome flag are passed
' down to decide how authentication and track data are rewritten.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device

Namespace V66toV66s
Public Class CConvertDevice

    ''' <summary>
    ''' Returns a new object on every call and does not modify the source. _Device is not
    ''' null-checked.
    ''' </summary>
    Public Shared Function DevicetoV66s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66s.CDevice

        Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV66s.CDevice()
        With objDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return objDevice

    End Function

    Public Shared Function DataDatatoV66s(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CDeviceData

        Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CDeviceData()

        'Address
        objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CAddress
        ' The output always has an Address, even when the source has none. Any collection that is
        ' Nothing in the source is left as the new CAddress constructed it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objDeviceData.Address.AbbrCollection = V66toV66s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objDeviceData.Address.GroupAbbrCollection = V66toV66s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objDeviceData.Address.ProgramKeyCollection = V66toV66s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'UserAuth
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is assigned only when the source has one; otherwise this method
            ' leaves the property untouched.
            objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.CAuthentication

            ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. There, a TrackType of
            ' "UserSelect" turns into "OnWithUserAuthentication" when it is True, and into "None"
            ' when it is False.
            Dim IsConvertTable As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing as dest makes ConvertItem create a new setting. Unlike the
            ' collections below, AuthSetting is not null-checked before it is converted.
            objDeviceData.Authentication.AuthSetting = _
                        V66toV66s.UserAuth.CAuthSetting.ConvertItem( _
                                _DeviceData.Authentication.AuthSetting, _
                                Nothing, _
                                IsConvertTable _
                                )

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                objDeviceData.Authentication.UserCollection = V66toV66s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' IsMonochrome is passed only to the track conversion; the user conversion
                ' receives just the app options.
                objDeviceData.Authentication.TrackCollection = V66toV66s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return objDeviceData

    End Function


End Class
End Namespace
