' Performs the top-level V31 to V74 device conversion. DevicetoV74 copies the six device identity
' fields. DataDatatoV74 builds the device data by calling the address and user-authentication
' converters for each section the source actually contains.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV74
    Public Class CConvertDevice

        Public Shared Function DevicetoV74(ByVal _Device As V31.CDevice) As V74.CDevice
            Return New V74.CDevice With {
            .FWVersion = _Device.FWVersion,
            .HostAddress = _Device.HostAddress,
            .MacAddress = _Device.MacAddress,
            .ModelName = _Device.ModelName,
            .SysName = _Device.SysName,
            .SysObjectId = _Device.SysObjectId
            }

        End Function
        Public Shared Function DataDatatoV74(ByVal source As V31.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.Device.CDeviceData
            Dim dest As New V74.Device.CDeviceData

            ' The address object is created even when the source has none, so callers always get a
            ' non-null Address; its abbreviation collection is set only when the source has one.
            dest.Address = New V74.Device.CAddress
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New V74.Device.CAuthentication
                ' AuthSetting is passed without a null check. oAppOption is used only by the user
                ' conversion below.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If


            Return dest

        End Function
    End Class
End Namespace
