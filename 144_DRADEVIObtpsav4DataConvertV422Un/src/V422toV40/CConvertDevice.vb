' Builds v4.0 device objects from v4.22 ones. DeviceToV40 copies the device identity fields into a
' new object, while DataDataToV40 assembles the device data by handing the address book and user
' authentication parts to the per-type converters in the V422toV40 namespace.
Namespace V422toV40

    Public Class CConvertDevice


        Public Shared Function DeviceToV40(ByVal _Device As dataobjectv422.CDevice) As dataobjectv40.CDevice

            Dim DeviceV40 As New dataobjectv40.CDevice
            DeviceV40.FWVersion = _Device.FWVersion
            DeviceV40.HostAddress = _Device.HostAddress
            DeviceV40.MacAddress = _Device.MacAddress
            DeviceV40.ModelName = _Device.ModelName
            DeviceV40.SysName = _Device.SysName
            DeviceV40.SysObjectId = _Device.SysObjectId
            Return DeviceV40

        End Function

        ''' <summary>
        ''' Address is always created, even when the source has none, so the result never has a
        ''' Nothing Address; each sub-collection is converted only when the source has it, otherwise
        ''' it keeps whatever a new CAddress holds.
        ''' </summary>
        Public Shared Function DataDataToV40(ByVal _DeviceData As dataobjectv422.Device.CDeviceData) As dataobjectv40.Device.CDeviceData

            Dim DeviceDataV40 As New dataobjectv40.Device.CDeviceData

            '------addressData change
            DeviceDataV40.Address = New dataobjectv40.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DeviceDataV40.Address.AbbrCollection = V422toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceDataV40.Address.GroupAbbrCollection = V422toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceDataV40.Address.ProgramKeyCollection = V422toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '------addressData change end

            '-------AuthData change
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has one; otherwise the result's
                ' Authentication stays as a new CDeviceData leaves it.
                DeviceDataV40.Authentication = New dataobjectv40.Device.CAuthentication

                ' Passing Nothing makes ConvertItem create a new AuthSetting; the source
                ' AuthSetting is not checked for Nothing here, and ConvertItem reads its members
                ' directly.
                DeviceDataV40.Authentication.AuthSetting = V422toV40.UserAuth.CAuthSetting.ConvertItem( _
                                                                              _DeviceData.Authentication.AuthSetting, _
                                                                              Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    DeviceDataV40.Authentication.UserCollection = V422toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceDataV40.Authentication.TrackCollection = V422toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return DeviceDataV40

        End Function
    End Class

End Namespace
