' Converts a V34 device and its device data into new V62 objects. DevicetoV62 copies the
' identifying fields one to one. DataDatatoV62 builds the address and authentication parts and
' hands each collection to the converters in the Address and UserAuth namespaces, passing the
' application options only to the user conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V34toV62
Public Class CConvertDevice
    
    Public Shared Function DevicetoV62(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
        Dim objDeviceV62 As New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
        objDeviceV62.FWVersion = _Device.FWVersion
        objDeviceV62.HostAddress = _Device.HostAddress
        objDeviceV62.MacAddress = _Device.MacAddress
        objDeviceV62.ModelName = _Device.ModelName
        objDeviceV62.SysName = _Device.SysName
        objDeviceV62.SysObjectId = _Device.SysObjectId

        Return objDeviceV62
    End Function

    Public Shared Function DataDatatoV62(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData, _
                                         ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData

        ' dest.Address is created even when the source has no address, so callers never get a null
        ' Address; its AbbrCollection stays unset when the source has none.
        dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAddress

        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        If Not source.Authentication Is Nothing Then
            ' Unlike Address, Authentication stays Nothing when the source has none. Passing
            ' Nothing as dest makes ConvertItem allocate a fresh setting.
            dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAuthentication
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        Return dest

    End Function
End Class
End Namespace
