' Builds V74 device objects from V322 ones. DevicetoV74 copies the device identity fields, and
' DataDatatoV74 assembles the device data by delegating the address book and the authentication
' parts to their converters. Each converter gets only the options it needs.
Namespace V322toV74

    Public Class CConvertDevice

        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV322.CDevice) As DataObjectV74.CDevice

            ' Only the six identity values below are carried over; any other property of the new
            ' device keeps its default.
            Dim Ret As New DataObjectV74.CDevice
            With Ret
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return Ret

        End Function

        Public Shared Function DataDatatoV74( _
                                    ByVal source As DataObjectV322.Device.CDeviceData, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

            ' Ret.Address is created even when the source has no address data, so the result
            ' always has an address object. Its abbreviation collection is filled only when the
            ' source supplies one.
            Dim Ret As New DataObjectV74.Device.CDeviceData
            Ret.Address = New DataObjectV74.Device.CAddress
            If Not (source.Address Is Nothing) AndAlso Not (source.Address.AbbrCollection Is Nothing) Then
                Ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If Not (source.Authentication Is Nothing) Then
                ' Authentication is created only when the source has it, otherwise it stays unset.
                ' AuthSetting is converted into a fresh object, while the user and track
                ' collections are converted only when present; the user converter receives
                ' oAppOption and the track converter receives IsMonochrome.
                Ret.Authentication = New DataObjectV74.Device.CAuthentication
                With Ret.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not (source.Authentication.UserCollection Is Nothing) Then
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not (source.Authentication.TrackCollection Is Nothing) Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If
            Return Ret

        End Function

    End Class

End Namespace
