' Converts a V3.2 device and its data into V7.2 objects. DevicetoV72 copies the device's
' identifying fields into a new device. DataDatatoV72 builds new V7.2 device data and fills only
' the address and authentication sections, using the address and user-authentication converters.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV72

    ''' <summary>
    ''' Convert class for DeviceDataV32 to DeviceDataV72
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice
            ' Only these six fields are set on the new V7.2 device, and no other property is
            ' assigned here.
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.CDevice With _
            {.FWVersion = _Device.FWVersion, _
            .HostAddress = _Device.HostAddress, _
            .MacAddress = _Device.MacAddress, _
            .ModelName = _Device.ModelName, _
            .SysName = _Device.SysName, _
            .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' Convert V3.2 to V7.2
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV72(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData()

            'Address
            result.Address = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAddress()
            ' The V7.2 address object is created even when the source has no address or no
            ' abbreviation collection. In that case AbbrCollection is left as the new object holds
            ' it.
            If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                result.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            'Authentication
            If source.Authentication IsNot Nothing Then
                ' Authentication is built only when the source has it. The auth setting is
                ' converted by passing Nothing, so a new object is created. The user and track
                ' collections are converted only when present, and the user conversion also
                ' receives the application options.
                result.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAuthentication()
                result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return result

        End Function

    End Class

End Namespace
