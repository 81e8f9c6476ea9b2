' Builds V63 device objects from V40 ones. DevicetoV63 copies the device's identification values
' into a new object. DataDatatoV63 converts the device data by passing the address part to the
' Address converter and the authentication part to the UserAuth converters, and it skips any part
' the source lacks.
Namespace V40toV63

    '/// <summary>
    '/// データ変入クラス
    '/// </summary>
    Public Class CConvertDevice

        Public Shared Function DevicetoV63(ByVal _Device As DataObjectV40.CDevice) As DataObjectV63.CDevice

            ' A new V63 object is returned on every call, and the six identification values are
            ' copied over unchanged.
            Dim objRetDevice As New DataObjectV63.CDevice
            objRetDevice.FWVersion = _Device.FWVersion
            objRetDevice.HostAddress = _Device.HostAddress
            objRetDevice.MacAddress = _Device.MacAddress
            objRetDevice.ModelName = _Device.ModelName
            objRetDevice.SysName = _Device.SysName
            objRetDevice.SysObjectId = _Device.SysObjectId
            Return objRetDevice

        End Function

        Public Shared Function DataDatatoV63(ByVal source As DataObjectV40.Device.CDeviceData _
                                             , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV63.Device.CDeviceData

            Dim dest As New DataObjectV63.Device.CDeviceData

            ' Address is created even when the source has none, so the result always carries an
            ' Address; only its abbreviation collection depends on the source.
            dest.Address = New DataObjectV63.Device.CAddress
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = V40toV63.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not (source.Authentication Is Nothing) Then
                ' Authentication is built only when the source has one. AuthSetting goes into a
                ' new object because Nothing is passed as the target, and only the user collection
                ' also receives oAppOption.
                dest.Authentication = New DataObjectV63.Device.CAuthentication
                dest.Authentication.AuthSetting = DataConvertV63.UnityToUnity.V40toV63.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = DataConvertV63.UnityToUnity.V40toV63.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = DataConvertV63.UnityToUnity.V40toV63.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest

        End Function

    End Class

End Namespace
