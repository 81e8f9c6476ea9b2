' Converts a V52 device and its device data into the V74 types. DevicetoV74 copies the identifying
' fields (firmware version, host and MAC address, model, system name and object id) into a new
' device. DataDatatoV74 always builds a new data object with an Address, then converts each
' address collection and the authentication section only when the source part is present. It
' delegates each conversion to the per-type converters in the Address and UserAuth namespaces. The
' app option and monochrome flag are passed on to the user and track conversions.
Namespace V52toV74
Public Class CConvertDevice


    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV52.CDevice) As DataObjectV74.CDevice
        Return New DataObjectV74.CDevice() With {.FWVersion = _Device.FWVersion, _
                                                 .HostAddress = _Device.HostAddress, _
                                                 .MacAddress = _Device.MacAddress, _
                                                 .ModelName = _Device.ModelName, _
                                                 .SysName = _Device.SysName, _
                                                 .SysObjectId = _Device.SysObjectId}
    End Function

    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData
        Dim _NewDeviceData As New DataObjectV74.Device.CDeviceData

        ' The Address is created even when the source has none, so the result always carries an
        ' Address, but its collections stay unset unless the matching source collection exists.
        _NewDeviceData.Address = New DataObjectV74.Device.CAddress


        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _NewDeviceData.Address.AbbrCollection = V52toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _NewDeviceData.Address.GroupAbbrCollection = V52toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _NewDeviceData.Address.ProgramKeyCollection = V52toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        ' When the source has no authentication section, the result's Authentication is left unset
        ' rather than created empty.
        If _DeviceData.Authentication IsNot Nothing Then
            _NewDeviceData.Authentication = New DataObjectV74.Device.CAuthentication
            ' This option decides how a "UserSelect" track type is mapped in
            ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication", False gives "None".
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as the destination makes ConvertItem create a fresh V74 setting,
            ' which it returns.
            _NewDeviceData.Authentication.AuthSetting = V52toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _NewDeviceData.Authentication.UserCollection = V52toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _NewDeviceData.Authentication.TrackCollection = V52toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _NewDeviceData
    End Function
End Class
End Namespace
