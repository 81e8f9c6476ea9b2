' Converts device identity and device data from V40 objects into new V511s objects. DeviceToV511s
' copies six identity fields. DataDataToV511s builds a fresh CDeviceData and delegates the address
' abbreviations and user-authentication parts to the UnityToUnity converters, skipping any section
' whose source is Nothing.
Namespace V40toV511s
    Public Class CConvertDevice
        Shared Function DeviceToV511s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
            Dim o As New DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice()
            o.FWVersion = _Device.FWVersion
            o.HostAddress = _Device.HostAddress
            o.MacAddress = _Device.MacAddress
            o.ModelName = _Device.ModelName
            o.SysName = _Device.SysName
            o.SysObjectId = _Device.SysObjectId
            Return o
        End Function
        Shared Function DataDataToV511s(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData()
            ' Address is always created, even when source.Address is Nothing, so callers get an
            ' empty address rather than Nothing.
            result.Address = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAddress()
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    result.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            ' Authentication stays Nothing in the result unless the source has one.
            If source.Authentication IsNot Nothing Then
                result.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAuthentication

                ' AuthSetting is converted unconditionally with Nothing as destination, so the
                ' converter creates the object. The user and track collections are converted only
                ' when present in the source.
                result.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    result.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    result.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return result
        End Function
    End Class
End Namespace
