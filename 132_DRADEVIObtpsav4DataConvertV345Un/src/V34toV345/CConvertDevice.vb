' Converts the top-level device record and its data from the V34 object model to the V345 one.
' DeviceToV40 copies a device's identity fields. DataDataToV40 builds the address and
' authentication data by passing each sub-collection to its converter in the Address and UserAuth
' namespaces.
Namespace V34toV345
Public Class CConvertDevice
    Public Shared Function DeviceToV40(ByVal _Device As DataObjectV34.CDevice) As DataObjectV345.CDevice
        Dim local_device As New DataObjectV345.CDevice
        local_device.FWVersion = _Device.FWVersion
        local_device.HostAddress = _Device.HostAddress
        local_device.MacAddress = _Device.MacAddress
        local_device.ModelName = _Device.ModelName
        local_device.SysName = _Device.SysName
        local_device.SysObjectId = _Device.SysObjectId

        Return local_device
    End Function

    Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV34.Device.CDeviceData) As DataObjectV345.Device.CDeviceData
        Dim local_data As New DataObjectV345.Device.CDeviceData

        'Address
        local_data.Address = New DataObjectV345.Device.CAddress
        ' The destination always gets an Address object, so a source without one converts to an
        ' empty address. Each collection is converted only when it is present; otherwise it stays
        ' as the new object leaves it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                local_data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                local_data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                local_data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authority
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has it, so otherwise
            ' it keeps whatever the new CDeviceData set.
            local_data.Authentication = New DataObjectV345.Device.CAuthentication
            ' Passing Nothing makes ConvertItem create a fresh setting. The source AuthSetting is
            ' read without a null check.
            local_data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                local_data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                local_data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return local_data
    End Function
End Class
End Namespace
