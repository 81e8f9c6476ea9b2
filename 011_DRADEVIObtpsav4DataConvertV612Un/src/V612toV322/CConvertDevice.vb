' Builds DataObjectV322 device objects from DataObjectV612 ones. DeviceToV322 copies a device's
' identification fields. DataDataToV322 fills the address and authentication parts of the device
' data, handing each sub-collection that is present to the Address and UserAuth converters. The
' CAppOption settings are passed on to the authentication converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V612toV322
    Public Class CConvertDevice

        Public Shared Function DeviceToV322(ByVal _Device As DataObjectV612.CDevice) As DataObjectV322.CDevice
            ' Only these six identification fields are carried into the new object.
            Dim _ResultDevice As New DataObjectV322.CDevice
            _ResultDevice.FWVersion = _Device.FWVersion
            _ResultDevice.HostAddress = _Device.HostAddress
            _ResultDevice.MacAddress = _Device.MacAddress
            _ResultDevice.ModelName = _Device.ModelName
            _ResultDevice.SysName = _Device.SysName
            _ResultDevice.SysObjectId = _Device.SysObjectId
            Return _ResultDevice
        End Function

        Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV612.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV322.Device.CDeviceData
            Dim _ResultDeviceData As New DataObjectV322.Device.CDeviceData

            '機能制限対応 CAddressへの対応
            _ResultDeviceData.Address = New DataObjectV322.Device.CAddress
            ' The target Address was created unconditionally just above, so it exists even when
            ' the source has none. "Is Nothing = False" tests for a present value, and each of the
            ' three collections is converted only when the source holds it.
            If _DeviceData.Address Is Nothing = False Then
                If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                    _ResultDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                    _ResultDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                    _ResultDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one. AuthSetting
            ' is converted with Nothing as dest, so ConvertItem builds a new object, and the
            ' source AuthSetting must not be Nothing. BulkFunctionConvertUserSelect becomes
            ' IsNeedTrack, which decides how a "UserSelect" track type is resolved.
            If _DeviceData.Authentication Is Nothing = False Then
                _ResultDeviceData.Authentication = New DataObjectV322.Device.CAuthentication
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _ResultDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                    _ResultDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                    _ResultDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _ResultDeviceData
        End Function

    End Class
End Namespace
