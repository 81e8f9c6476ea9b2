' Converts V32 device objects into new V345 objects without changing the source. DeviceToV345
' copies the device's identity and network fields straight across. DataDataToV345 builds the V345
' device data. It hands the address abbreviations, the authentication settings and the user and
' track collections to the matching converters in the Address and UserAuth namespaces, and only
' converts the parts that the source actually holds.
Namespace V32toV345

    Public Class CConvertDevice

        Public Shared Function DeviceToV345(ByVal _Device As V3.DataObjectV32.CDevice) As V4.DataObjectV345.CDevice
            Dim objV345Device As New V4.DataObjectV345.CDevice

            objV345Device.FWVersion = _Device.FWVersion
            objV345Device.HostAddress = _Device.HostAddress
            objV345Device.MacAddress = _Device.MacAddress
            objV345Device.ModelName = _Device.ModelName
            objV345Device.SysName = _Device.SysName
            objV345Device.SysObjectId = _Device.SysObjectId
            Return objV345Device
        End Function

        Public Shared Function DataDataToV345(ByVal source As V3.DataObjectV32.Device.CDeviceData) As V4.DataObjectV345.Device.CDeviceData
            Dim detDeviceData As New V4.DataObjectV345.Device.CDeviceData
            ' The address object is created even when the source has no address, so callers always
            ' get a non-null Address whose AbbrCollection may stay unset.
            detDeviceData.Address = New V4.DataObjectV345.Device.CAddress
            If (Not (source.Address Is Nothing) AndAlso Not (source.Address.AbbrCollection Is Nothing)) Then
                detDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If (Not (source.Authentication Is Nothing)) Then
                detDeviceData.Authentication = New V4.DataObjectV345.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V345
                ' settings object and return it.
                detDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not (source.Authentication.UserCollection Is Nothing)) Then
                    detDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If (Not (source.Authentication.TrackCollection Is Nothing)) Then
                    detDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return detDeviceData
        End Function
    End Class

End Namespace
