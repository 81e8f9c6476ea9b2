' Converts the top-level V421 device record and device data into V72 objects. DevicetoV72 copies
' the identity fields into a new device object. DataDatatoV72 builds a new device-data object and
' passes each address-book and authentication section to its own converter in the sibling
' namespaces. It forwards oAppOption only to the user conversion and IsMonochrome only to the
' track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V421toV72
Public Class CConvertDevice

    Public Shared Function DevicetoV72(ByVal _Device As DataObjectV421.CDevice) As DataObjectV72.CDevice
        Return New DataObjectV72.CDevice() With {.FWVersion = _Device.FWVersion, _
                                                .HostAddress = _Device.HostAddress, _
                                                .MacAddress = _Device.MacAddress, _
                                                .ModelName = _Device.ModelName, _
                                                .SysName = _Device.SysName, _
                                                .SysObjectId = _Device.SysObjectId}

    End Function

    ''' <summary>
    ''' The result's Address is always created, even when the source has none; each address
    ''' collection is converted only when present in the source, and otherwise keeps whatever the
    ''' new V72 object starts with. Authentication is created only when the source has one.
    ''' </summary>
    Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                         , ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData

        Dim _obj As New DataObjectV72.Device.CDeviceData
        _obj.Address = New DataObjectV72.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _obj.Address.AbbrCollection = bt.psa.v4.DataConvertV72.UnityToUnity.V421toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _obj.Address.GroupAbbrCollection = bt.psa.v4.DataConvertV72.UnityToUnity.V421toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _obj.Address.ProgramKeyCollection = bt.psa.v4.DataConvertV72.UnityToUnity.V421toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        If _DeviceData.Authentication IsNot Nothing Then
            _obj.Authentication = New DataObjectV72.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a fresh setting object, so nothing
            ' is shared with the source.
            _obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            ' User and track collections are converted only when present; a missing one leaves the
            ' new Authentication's default in place.
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _obj
    End Function


End Class
End Namespace
