' Builds new device and device-data objects of the V521 types from existing ones. DevicetoV521
' copies only the identity fields of a device. DataDatatoV521 passes the address-book and
' authentication parts to the Address and UserAuth converters. Where their result depends on the
' application options, those options are passed down.
Namespace V52toV511s

Public Class CConvertDevice

    ''' <summary>
    ''' Only these six fields go into the fresh CDevice; every other member keeps whatever a new
    ''' CDevice starts with.
    ''' </summary>
    Public Shared Function DevicetoV521(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
        Dim _DeviceV401 As New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

        _DeviceV401.FWVersion = _Device.FWVersion
        _DeviceV401.HostAddress = _Device.HostAddress
        _DeviceV401.MacAddress = _Device.MacAddress
        _DeviceV401.ModelName = _Device.ModelName
        _DeviceV401.SysName = _Device.SysName
        _DeviceV401.SysObjectId = _Device.SysObjectId

        Return _DeviceV401

    End Function

    'データー
    Public Shared Function DataDatatoV521(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
        Dim _DeviceDataV401 As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

        ' Address is always created, even when the source has none, so the result's Address is
        ' never Nothing. Each of its collections is converted only when present in the source;
        ' otherwise it keeps what a new CAddress holds.
        _DeviceDataV401.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            '宛先帳簿データ()
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then

                _DeviceDataV401.Address.AbbrCollection = V52toV511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceDataV401.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceDataV401.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has one. Without it, the result's
            ' Authentication stays as a new CDeviceData leaves it.
            _DeviceDataV401.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication

            With _DeviceDataV401.Authentication
                ' This option decides what a UserSelect track type becomes in
                ' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication and False gives
                ' None. Passing Nothing as dest makes ConvertItem create the setting, which is
                ' then taken from its return value.
                Dim needTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, needTrack)
            End With

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The user converter also receives the application options, unlike the track
                ' converter below.
                _DeviceDataV401.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceDataV401.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If


        Return _DeviceDataV401

    End Function

End Class
End Namespace
