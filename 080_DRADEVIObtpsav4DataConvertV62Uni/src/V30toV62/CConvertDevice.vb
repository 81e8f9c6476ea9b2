' Builds V62 device objects from their V30 counterparts. One function copies the device identity
' fields; the other assembles V62 device data from the address abbreviation collection and the
' authentication block. Authentication conversion is handed to the UserAuth converters: the
' monochrome flag goes to the auth settings and the app option goes to the user collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV62
Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identity fields one to one into a new V62 device; _Device is dereferenced
    ''' directly, so it must not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV62(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
        Dim v62 As New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
        With v62
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return v62
    End Function

    Public Shared Function DataDatatoV62(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData,
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData
        Dim v62 As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData
        ' The V62 Address is always created, even when the source has no address, so callers get a
        ' non-null Address whose AbbrCollection is set only when the source supplies one.
        v62.Address = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAddress

        ' 短縮
        If source.Address IsNot Nothing Then
            If source.Address.AbbrCollection IsNot Nothing Then
                v62.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        ' 認証
        If source.Authentication IsNot Nothing Then
            v62.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAuthentication
            With v62.Authentication
                ' Nothing is passed as dest, so ConvertItem builds a fresh V62 auth setting rather
                ' than filling an existing one.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If source.Authentication.UserCollection IsNot Nothing Then
                    .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End With
        End If
        Return v62
    End Function
End Class
End Namespace
