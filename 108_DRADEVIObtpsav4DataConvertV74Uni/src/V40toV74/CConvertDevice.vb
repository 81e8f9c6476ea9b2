' Entry points that turn a V40 device and its data into V74 objects. The address book and
' user-authentication parts are handed to their own converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74
Public Class CConvertDevice
    Public Shared Function DevicetoV74(ByVal _Device As V40.CDevice) As V74.CDevice
        ' Only the six identity fields are copied into the new V74 device.
        Dim _V40CDevice As New V74.CDevice
        With _V40CDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _V40CDevice
    End Function

    Public Shared Function DataDatatoV74(ByVal source As V40.Device.CDeviceData, ByVal oAppOption As CAppOption) As V74.Device.CDeviceData
        Dim dest As V74.Device.CDeviceData = New V74.Device.CDeviceData
        ' Address is created even when the source has none, so callers always get a non-null
        ' Address. Its AbbrCollection is filled only when the source has both Address and
        ' AbbrCollection.
        dest.Address = New V74.Device.CAddress               '// 20090907 for handle NullReference error
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = V40toV74.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' Authentication stays unset when the source has none. AuthSetting is converted with
        ' Nothing as dest, so a new object is created, and oAppOption is used only for the user
        ' collection.
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New V74.Device.CAuthentication
            dest.Authentication.AuthSetting = V40toV74.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = V40toV74.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = V40toV74.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        Return dest

    End Function
End Class
End Namespace
