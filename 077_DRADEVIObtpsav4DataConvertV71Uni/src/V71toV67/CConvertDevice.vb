' Turns a V71 device and its device data into new V67 objects. DevicetoV67 copies the identity
' fields. DataDatatoV67 always builds the address part, and only when the source has
' authentication data does it pass the auth setting, user list and track list to the UserAuth
' converters. The app option decides how a UserSelect track type is resolved, and IsMonochrome
' reaches only the track conversion, where it can lower colour permissions.
Imports TrackUserToUser = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.UserAuth.CTrack
Imports UserUserToUser = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.UserAuth.CUser

Imports AuthSettingUserToUser = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.UserAuth.CAuthSetting


Namespace V71toV67

    ''' <summary>
    ''' Converts device identity and device data from V71 to V67.
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields one to one into a new V67 device; _Device must not be
        ''' Nothing, because each field is read from it with no check.
        ''' </summary>
        Public Shared Function DevicetoV67(_Device As DataObjectV71.CDevice) As DataObjectV67.CDevice
            Dim dstDevice As New DataObjectV67.CDevice
            dstDevice.FWVersion = _Device.FWVersion
            dstDevice.HostAddress = _Device.HostAddress
            dstDevice.MacAddress = _Device.MacAddress
            dstDevice.ModelName = _Device.ModelName
            dstDevice.SysName = _Device.SysName
            dstDevice.SysObjectId = _Device.SysObjectId
            Return dstDevice

        End Function
        Public Shared Function DataDatatoV67(_DeviceData As DataObjectV71.Device.CDeviceData, _
                                            _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            IsMonochrome As Boolean) _
                                                                         As DataObjectV67.Device.CDeviceData
            ' Address is always created on the result, even when the source has none, while
            ' Authentication stays unset unless the source carries it.
            Dim _DstDeviceData As New DataObjectV67.Device.CDeviceData
            Dim IsNeedTrack As Boolean
            ' Address
            _DstDeviceData.Address = New DataObjectV67.Device.CAddress
            ' Each address collection is converted only when present; a missing one leaves the V67
            ' collection as the CAddress constructor set it.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _DstDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _DstDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _DstDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication
            If (_DeviceData.Authentication IsNot Nothing) Then
                _DstDeviceData.Authentication = New DataObjectV67.Device.CAuthentication

                ' _AppOption is read only in this branch; its BulkFunctionConvertUserSelect value
                ' later turns a UserSelect track type into OnWithUserAuthentication (True) or None
                ' (False).
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as the destination makes ConvertItem build a new V67 setting;
                ' the V71 AuthSetting must be present here, because ConvertItem reads its
                ' sub-objects without a check.
                _DstDeviceData.Authentication.AuthSetting = AuthSettingUserToUser.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    _DstDeviceData.Authentication.UserCollection = UserUserToUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _DstDeviceData.Authentication.TrackCollection = TrackUserToUser.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return _DstDeviceData

        End Function

    End Class

End Namespace
