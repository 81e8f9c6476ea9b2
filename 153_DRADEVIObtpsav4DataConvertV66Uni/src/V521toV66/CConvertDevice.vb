' Builds V66 device objects from V521 ones. DevicetoV66 copies the device identity, and
' DataDatatoV66 converts the address book and authentication parts by passing each collection to
' its converter under V521toV66. The app options and the monochrome flag go only to the user
' converter and the track converter, and the track converter takes only the monochrome flag.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V521toV66
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are copied, and every other V66 device property stays at
        ''' whatever the new object starts with.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV521.CDevice) As DataObjectV66.CDevice
            Dim _NewDevice As New DataObjectV66.CDevice
            _NewDevice.FWVersion = _Device.FWVersion
            _NewDevice.HostAddress = _Device.HostAddress
            _NewDevice.MacAddress = _Device.MacAddress
            _NewDevice.ModelName = _Device.ModelName
            _NewDevice.SysName = _Device.SysName
            _NewDevice.SysObjectId = _Device.SysObjectId
            Return _NewDevice
        End Function

        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, _
                                             ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
            As DataObjectV66.Device.CDeviceData
            Dim _NewDeviceData As New DataObjectV66.Device.CDeviceData

            ' An Address object is always created, even when the source has none, so the result
            ' never lacks Address. Each address collection is converted only when it is present in
            ' the source and otherwise keeps the new object's default.
            _NewDeviceData.Address = New DataObjectV66.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _NewDeviceData.Address.AbbrCollection = V521toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _NewDeviceData.Address.GroupAbbrCollection = V521toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _NewDeviceData.Address.ProgramKeyCollection = V521toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication, unlike Address, is created only when the source has it. AuthSetting
            ' is converted without a null check, so a source Authentication must carry one.
            ' Passing Nothing as dest makes ConvertItem create a fresh V66 setting.
            If _DeviceData.Authentication IsNot Nothing Then
                _NewDeviceData.Authentication = New DataObjectV66.Device.CAuthentication()
                _NewDeviceData.Authentication.AuthSetting = V521toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _NewDeviceData.Authentication.UserCollection = V521toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _NewDeviceData.Authentication.TrackCollection = V521toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _NewDeviceData
        End Function

    End Class
End Namespace
