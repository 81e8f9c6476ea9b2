' Builds V54 device objects from their V345 counterparts. DevicetoV54 copies the device identity
' fields. DataDatatoV54 assembles the device data by delegating the address books and the
' authentication block to per-area converters, and it skips any part the source does not carry.
' Both functions return newly created V54 objects rather than filling existing ones.
Namespace V345toV54
Public Class CConvertDevice

    Public Shared Function DevicetoV54( _
        ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice _
    ) As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

        ' Only these six identity fields are carried over. Every other member keeps whatever a new
        ' V54 device holds by default.
        Dim _DeviceV54 As New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

        With _DeviceV54
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _DeviceV54

    End Function

    Public Shared Function DataDatatoV54(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData

        Dim _DeviceDataV534 As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData


        ' The address container is always created, so the result has a non-null Address even when
        ' the source has none. Its three collections are set only when the matching source
        ' collection exists; otherwise they keep the new CAddress defaults.
        _DeviceDataV534.Address = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAddress

        If Not IsNothing(_DeviceData.Address) Then
            If Not IsNothing(_DeviceData.Address.AbbrCollection) Then
                _DeviceDataV534.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not IsNothing(_DeviceData.Address.GroupAbbrCollection) Then
                _DeviceDataV534.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not IsNothing(_DeviceData.Address.ProgramKeyCollection) Then
                _DeviceDataV534.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        ' When the source has no authentication block, the result's Authentication stays whatever
        ' a new V54 CDeviceData holds.
        If Not IsNothing(_DeviceData.Authentication) Then
            _DeviceDataV534.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.CAuthentication
            With _DeviceDataV534.Authentication
                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem create and
                ' return a new settings object. The source AuthSetting is not checked for Nothing
                ' here.
                .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not IsNothing(_DeviceData.Authentication.UserCollection) Then
                    ' User conversion needs the application options and track conversion needs the
                    ' monochrome flag. Both are passed straight through from this method's
                    ' arguments.
                    .UserCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not IsNothing(_DeviceData.Authentication.TrackCollection) Then
                    .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With
        End If

        Return _DeviceDataV534
    End Function

End Class
End Namespace
