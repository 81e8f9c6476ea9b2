' Converts version 3.2 device objects into their version 5.0 counterparts. DeviceToV50 copies
' device identity fields one to one. DataDataToV50 builds the device data by handing the
' address-book, authentication-setting, user and track collections to the per-type converters in
' the V32toV50 namespaces. Only the user converter receives the application option.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV50
    Public Class CConvertDevice

        ''' <summary>
        ''' Creates a new v5.0 device and copies six identity properties into it; no other device
        ''' state is carried over.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV50.CDevice
            Dim _ConvertDevice As New v4.DataObjectV50.CDevice()

            _ConvertDevice.FWVersion = _Device.FWVersion
            _ConvertDevice.HostAddress = _Device.HostAddress
            _ConvertDevice.MacAddress = _Device.MacAddress
            _ConvertDevice.ModelName = _Device.ModelName
            _ConvertDevice.SysName = _Device.SysName
            _ConvertDevice.SysObjectId = _Device.SysObjectId

            Return _ConvertDevice

        End Function

        Public Shared Function DataDataToV50(ByVal source As CDeviceData, ByVal oAppOption As CAppOption) As v4.DataObjectV50.Device.CDeviceData
            Dim dest As New v4.DataObjectV50.Device.CDeviceData
            ' The address object is created even when the source has no address, so dest.Address
            ' is never Nothing in the result; in that case its abbreviation collection stays
            ' unset.
            dest.Address = New v4.DataObjectV50.Device.CAddress
            If (Not (source.Address) Is Nothing) Then
                If (Not (source.Address.AbbrCollection) Is Nothing) Then
                    dest.Address.AbbrCollection = v4.DataConvertV50.UnityToUnity.V32toV50.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            If (Not (source.Authentication) Is Nothing) Then
                dest.Authentication = New v4.DataObjectV50.Device.CAuthentication
                ' The auth setting is converted whenever Authentication exists, so
                ' source.Authentication.AuthSetting must not be Nothing; passing Nothing as dest
                ' makes ConvertItem create the target.
                dest.Authentication.AuthSetting = v4.DataConvertV50.UnityToUnity.V32toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not (source.Authentication.UserCollection) Is Nothing) Then
                    dest.Authentication.UserCollection = v4.DataConvertV50.UnityToUnity.V32toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not (source.Authentication.TrackCollection) Is Nothing) Then
                    dest.Authentication.TrackCollection = v4.DataConvertV50.UnityToUnity.V32toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function
    End Class
End Namespace
