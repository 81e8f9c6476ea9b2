' Converts V30 device objects into new V40 objects. DeviceToV40 copies the device's identity
' fields one to one. DataDataToV40 builds V40 device data by handing the address list,
' authentication setting, users and tracks to the converters in the Address and UserAuth
' namespaces.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth


Namespace V30toV40
Public Class CConvertDevice


#Region " Unity to Unity  V30 to V40 "

    Public Shared Function DeviceToV40(ByVal _Device As V30.CDevice) As V40.CDevice

        Dim objV40Device As New V40.CDevice

        objV40Device.FWVersion = _Device.FWVersion
        objV40Device.HostAddress = _Device.HostAddress
        objV40Device.MacAddress = _Device.MacAddress
        objV40Device.ModelName = _Device.ModelName
        objV40Device.SysName = _Device.SysName
        objV40Device.SysObjectId = _Device.SysObjectId

        DeviceToV40 = objV40Device

    End Function

    Public Shared Function DataDataToV40(ByVal source As V30.Device.CDeviceData) As V40.Device.CDeviceData
        Dim dest As New V40.Device.CDeviceData

        ' The Address object is always created, even when the source has no address, so the result
        ' never has a Nothing Address. Only AbbrCollection is filled, and only when the source has
        ' one.
        dest.Address = New V40.Device.CAddress()
        If Not source.Address Is Nothing _
            AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' Authentication stays Nothing when the source has none; its user and track collections
        ' are likewise converted only when present.
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New V40.Device.CAuthentication()

            ' Passing Nothing makes ConvertItem build a new setting. AuthSetting itself is not
            ' checked here, so it must be set, because ConvertItem reads its members directly.
            dest.Authentication.AuthSetting = _
                CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection)
            End If

            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If

        End If

        DataDataToV40 = dest
    End Function
#End Region

End Class
End Namespace
