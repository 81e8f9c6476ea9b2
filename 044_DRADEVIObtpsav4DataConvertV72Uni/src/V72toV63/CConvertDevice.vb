' Builds V63 device objects from V72 ones. DevicetoV63 copies the device identity fields.
' DataDatatoV63 assembles the device data by passing each present address and authentication
' collection to its per-type converter, forwarding the app options and the monochrome flag where
' those converters take them. Sections missing in the source stay as the newly created V63 objects
' hold them.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV63.Address

Namespace V72toV63
Public Class CConvertDevice

    Public Shared Function DevicetoV63(ByVal _Device As DataObjectV72.CDevice) _
      As DataObjectV63.CDevice
        ' Always returns a new object; the six identity values are copied unchanged.
        Dim _DestDevice As New DataObjectV63.CDevice
        _DestDevice.FWVersion = _Device.FWVersion
        _DestDevice.HostAddress = _Device.HostAddress
        _DestDevice.MacAddress = _Device.MacAddress
        _DestDevice.ModelName = _Device.ModelName
        _DestDevice.SysName = _Device.SysName
        _DestDevice.SysObjectId = _Device.SysObjectId
        Return _DestDevice
    End Function

    Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, _
                                         ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
        As DataObjectV63.Device.CDeviceData
        Dim _DestData As New DataObjectV63.Device.CDeviceData

        ' The address container is created even when the source has no address data, so the result
        ' always carries a non-Nothing Address.
        _DestData.Address = New DataObjectV63.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            '----------------------- Abbr [Start]
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then _
                _DestData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            '----------------------- Abbr [End]

            '----------------------- Address Book [Start]
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _
            _DestData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            ' Each collection is converted only when present; a Nothing source collection leaves
            ' the destination's collection as the new CAddress had it.
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _
            _DestData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            '----------------------- Address Book [End]

        End If

        '----------------------- User Passcode [Start]
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is only created when the source has it; otherwise the result's
            ' Authentication stays as the new CDeviceData left it.
            _DestData.Authentication = New DataObjectV63.Device.CAuthentication
            ' Passing Nothing makes CAuthSetting.ConvertItem build a new setting. The user-select
            ' option becomes its IsNeedTrack flag, which decides how a "UserSelect" track type is
            ' rewritten.
            _DestData.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V72toV63.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                  Nothing, _
                                                  _AppOption.BulkFunctionConvertUserSelect)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then _
            _DestData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V72toV63.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then _
            _DestData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V72toV63.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
        End If
        '----------------------- User Passcode [End]

        Return _DestData
    End Function


End Class
End Namespace
