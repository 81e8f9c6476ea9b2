' Maps a V421 device record and its device data into newly built V611 objects. It hands the
' address and user-authentication collections to the per-type converters in the Address and
' UserAuth namespaces.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Namespace V421toV611
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields: firmware version, host address, MAC address, model,
        ''' system name and object ID. All other V611 members keep their defaults.
        ''' </summary>
        Public Shared Function DevicetoV611(_Device As DataObjectV421.CDevice) As DataObjectV611.CDevice
            Dim _V611Device As New DataObjectV611.CDevice

            _V611Device.FWVersion = _Device.FWVersion
            _V611Device.HostAddress = _Device.HostAddress
            _V611Device.MacAddress = _Device.MacAddress
            _V611Device.ModelName = _Device.ModelName
            _V611Device.SysName = _Device.SysName
            _V611Device.SysObjectId = _Device.SysObjectId

            Return _V611Device
        End Function

        Public Shared Function DataDatatoV611(_DeviceData As DataObjectV421.Device.CDeviceData, oAppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
            Dim _V611DeviceData As New DataObjectV611.Device.CDeviceData

            ' The V611 Address is always created, even when the source has none, so callers get a
            ' non-null Address. Each sub-collection is converted only when its source collection
            ' exists; otherwise it stays as the new CAddress left it.
            _V611DeviceData.Address = New DataObjectV611.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _V611DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _V611DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _V611DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset when the source lacks it. The application
            ' option goes only to the user conversion, and the monochrome flag goes only to the
            ' track conversion.
            If Not _DeviceData.Authentication Is Nothing Then
                _V611DeviceData.Authentication = New DataObjectV611.Device.CAuthentication
                _V611DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _V611DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _V611DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _V611DeviceData
        End Function

    End Class
End Namespace
