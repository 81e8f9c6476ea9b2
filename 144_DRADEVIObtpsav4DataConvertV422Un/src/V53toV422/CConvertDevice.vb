' Builds V422 device objects from V53 ones. DeviceToV422 copies the identity fields of the device.
' DataDataToV422 converts the address and authentication parts by passing each collection to the
' matching converter, and skips any part whose source is Nothing. The two methods share no state
' and can be called in either order.
Imports commondate = DRADEVIO.bt.psa.v4.DataObjectV53
Imports newdate = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V53toV422
    'New Change for Func.002 2011/2/18 -start
    Public Class CConvertDevice
        ''' <summary>
        ''' Only the six listed fields are set, and every other member of the result keeps whatever
        ''' its constructor gives it.
        ''' </summary>
        Public Shared Function DeviceToV422(ByVal _Device As commondate.CDevice) As newdate.CDevice
            Dim _newDevice As New newdate.CDevice
            _newDevice.FWVersion = _Device.FWVersion
            _newDevice.HostAddress = _Device.HostAddress
            _newDevice.MacAddress = _Device.MacAddress
            _newDevice.ModelName = _Device.ModelName
            _newDevice.SysName = _Device.SysName
            _newDevice.SysObjectId = _Device.SysObjectId

            Return _newDevice
        End Function

        Public Shared Function DataDataToV422(ByVal _DeviceData As commondate.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As newdate.Device.CDeviceData
            Dim _newDeviceData As New newdate.Device.CDeviceData

            '---  add  communal---
            _newDeviceData.Address = New newdate.Device.CAddress
            ' Address has just been set to a new empty object, so the result always has one, even
            ' when the source Address is Nothing. Each of its three collections is converted only
            ' when the source holds it.
            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then

                    _newDeviceData.Address.AbbrCollection = UnityToUnity.V53toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _newDeviceData.Address.GroupAbbrCollection = UnityToUnity.V53toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                End If
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _newDeviceData.Address.ProgramKeyCollection = UnityToUnity.V53toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one. Its AuthSetting is converted
            ' with no null check, so such a source must carry an AuthSetting.
            If Not (_DeviceData.Authentication Is Nothing) Then

                _newDeviceData.Authentication = New newdate.Device.CAuthentication

                ' This option only affects how a "UserSelect" track type is mapped: True gives
                ' "OnWithUserAuthentication" and False gives "None". Nothing is passed as dest, so
                ' ConvertItem always builds a new setting.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _newDeviceData.Authentication.AuthSetting = UnityToUnity.V53toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    _newDeviceData.Authentication.UserCollection = UnityToUnity.V53toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    _newDeviceData.Authentication.TrackCollection = UnityToUnity.V53toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _newDeviceData
        End Function

    End Class

    'New Change for Func.002 2011/2/18 -end
End Namespace
