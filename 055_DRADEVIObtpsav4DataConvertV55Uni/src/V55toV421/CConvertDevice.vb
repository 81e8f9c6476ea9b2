' Builds V421 device objects from V55 ones. DeviceToV421 copies a device's identifying fields.
' DataDataToV421 assembles the device data by handing the address book and authentication parts to
' per-type converters. It passes the application option along, so user conversion and the track
' type choice follow the user's settings. Each call creates new V421 objects and returns them.
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V55toV421
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are carried over; no other member of the device is set
        ''' here.
        ''' </summary>
        Public Shared Function DeviceToV421(ByVal _Device As DataObjectV55.CDevice) As DataObjectV421.CDevice
            Dim _CDevice As New DataObjectV421.CDevice

            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId


            'Return
            Return _CDevice
        End Function

        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.CDeviceData
            Dim _CDeviceData As New DataObjectV421.Device.CDeviceData
            Dim bNeedTrack As Boolean

            ' Convert Address Book
            _CDeviceData.Address = New DataObjectV421.Device.CAddress
            ' The V421 Address is created even when the source has none, so the result always
            ' carries an address container. Each sub-collection is converted only when present;
            ' otherwise it stays as the new CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _CDeviceData.Address.AbbrCollection = UnityToUnity.V55toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _CDeviceData.Address.GroupAbbrCollection = UnityToUnity.V55toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _CDeviceData.Address.ProgramKeyCollection = UnityToUnity.V55toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Convert Auth
            'V36.x Only support AuthSetting, UserInfo, TrackInfo ; if device not register ColorTrackingLimit
            'We try convert our represent data to DeviceSetting, UserCollection and TrackCollection.
            'If those data is empty那么, we think device is not ColoeTrackingLimit
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is only created when the source has one;
                ' otherwise the result keeps whatever the new CDeviceData holds.
                _CDeviceData.Authentication = New DataObjectV421.Device.CAuthentication
                'Auth Setting
                bNeedTrack = _AppOption.BulkFunctionConvertUserSelect()
                ' The BulkFunctionConvertUserSelect result decides how a V55 "UserSelect" track
                ' type is resolved. Passing Nothing as dest makes ConvertItem build a fresh
                ' setting. AuthSetting is converted without a null check, so it must be present
                ' whenever Authentication is.
                _CDeviceData.Authentication.AuthSetting = UnityToUnity.V55toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)
                'User Collection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The whole application option, not just the track flag, goes to the user
                    ' converter.
                    _CDeviceData.Authentication.UserCollection = UnityToUnity.V55toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'Track Information Collection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _CDeviceData.Authentication.TrackCollection = UnityToUnity.V55toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            'Return
            Return _CDeviceData
        End Function
    End Class
End Namespace
