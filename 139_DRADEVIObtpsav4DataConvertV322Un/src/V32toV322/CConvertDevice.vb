' Maps v3.2 device objects to v3.22 through two independent entry points. DeviceToV322 copies
' identity fields into a new device object. DataDataToV322 builds device data: it always creates
' an Address container and creates Authentication only when the source has one. The abbreviation,
' user and track collections are handed to the converter classes in the Address and UserAuth
' namespaces.
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.Address

Namespace V32toV322
Public Class CConvertDevice

    ''' <summary>
    ''' _Device must not be Nothing; the six identity fields are copied into a fresh object, so the
    ''' source is never modified.
    ''' </summary>
    Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
        Dim x As New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
        With x
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return x
    End Function

    Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData

        ' Address is always assigned, so callers get a non-Nothing Address even when the source
        ' has none. AbbrCollection is converted only when both the source Address and its
        ' collection exist.
        dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAddress
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV322.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        ' When the source has no Authentication, dest.Authentication keeps whatever the new
        ' CDeviceData holds.
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAuthentication

            With dest.Authentication
                ' AuthSetting is converted unconditionally, unlike the user and track collections,
                ' which are skipped when Nothing.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End With

        End If

        Return dest
    End Function

End Class
End Namespace
