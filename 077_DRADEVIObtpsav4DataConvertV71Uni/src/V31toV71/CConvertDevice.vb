' Builds new V71 device objects from V31 ones. The device identity fields are copied directly,
' while device data is split by area and handed to the address and user-authentication converters.
' Only address abbreviations and authentication data are carried over into the V71 device data.
Namespace V31toV71
Public Class CConvertDevice

    ''' <summary>
    ''' Copies six identity fields into a new V71 device: firmware version, host address, MAC
    ''' address, model name, system name and object ID. Nothing else on the source is read.
    ''' </summary>
    Public Shared Function DevicetoV71(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
        Dim _DeviceV71 As New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice

        With _DeviceV71
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _DeviceV71

    End Function

    Public Shared Function DataDatatoV71(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
        Dim _DeviceDataV71 As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData

        ' Address
        _DeviceDataV71.Address = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAddress
        ' An Address object is always created, even when the source has none. Its AbbrCollection
        ' is filled only when both source levels exist, and entries with a NotRegistered send mode
        ' are left out.
        If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
            _DeviceDataV71.Address.AbbrCollection = UnityToUnity.V31toV71.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' Authentication
        If source.Authentication IsNot Nothing Then
            ' Authentication stays unset in the result when the source has none.
            _DeviceDataV71.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAuthentication
            _DeviceDataV71.Authentication.AuthSetting = UnityToUnity.V31toV71.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If source.Authentication.UserCollection IsNot Nothing Then
                ' Only the user conversion receives oAppOption. Each collection is converted only
                ' when it is present in the source.
                _DeviceDataV71.Authentication.UserCollection = UnityToUnity.V31toV71.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                _DeviceDataV71.Authentication.TrackCollection = UnityToUnity.V31toV71.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        Return _DeviceDataV71
    End Function

End Class
End Namespace
