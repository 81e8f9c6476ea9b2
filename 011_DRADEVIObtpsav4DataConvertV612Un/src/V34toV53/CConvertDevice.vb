' Converts V3.4 device objects into their V5.3 counterparts. DevicetoV53 copies the device's
' identity values one to one. DataDatatoV53 builds the V5.3 device data and hands each part to its
' own converter: address book abbreviations, then the authentication setting, users and tracks.
' Only the user conversion receives the application options.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Imports Address = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V34toV53.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV53
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies six identity values straight across; the source must not be Nothing, since every
        ''' assignment reads from it.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            With result
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return result
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            'アドレス帳用
            result.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress()
            ' The V5.3 address object is created even when the source has no address, so callers
            ' always get a non-null Address. Its abbreviation collection stays unset unless the
            ' source supplies one.
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                result.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            'User&Account用
            If Not source.Authentication Is Nothing Then
                ' Authentication stays Nothing when the source has none. Otherwise the setting is
                ' always converted, while the user and track collections are converted only when
                ' present.
                result.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem build a fresh V5.3 auth
                ' setting, which it then fills and returns.
                result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return result
        End Function
    End Class
End Namespace
