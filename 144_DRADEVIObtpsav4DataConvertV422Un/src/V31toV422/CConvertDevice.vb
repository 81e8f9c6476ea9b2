' Converts v3.1 device objects into their v4.22 counterparts by building a new destination and
' then copying or delegating each part. DeviceToV422 copies the identifying fields one to one.
' DataDataToV422 hands the address abbreviations and the authentication setting, users and tracks
' to the converters in the Address and UserAuth namespaces.
Option Explicit On 
Option Strict On

Imports v31package = DRADEVIO.bt.psa.v3.DataObjectV31
Imports v42package = DRADEVIO.bt.psa.v4.DataObjectV422
Imports v31DeviceManagement = DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement

Namespace V31toV422

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields, and reads every one from the source, so the source
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV422(ByVal _Device As v31package.CDevice) _
                                            As v42package.CDevice

            Dim retDevice As New v42package.CDevice

            With retDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return retDevice

        End Function

        Public Shared Function DataDataToV422(ByVal source As v31package.Device.CDeviceData) As v42package.Device.CDeviceData

            Dim dest As New v42package.Device.CDeviceData

            ' An empty v4.22 address is created even when the source has none, so callers always
            ' get a non-Nothing Address; only its abbreviation collection depends on the source.
            dest.Address = New v42package.Device.CAddress

            If Not (source.Address Is Nothing) Then
                If Not (source.Address.AbbrCollection Is Nothing) Then

                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)

                End If
            End If

            If Not (source.Authentication Is Nothing) Then
                ' Authentication is built only when the source has one. Its setting goes to
                ' CAuthSetting.ConvertItem with Nothing, so that converter allocates the target,
                ' and it reads the setting without a Nothing check.
                dest.Authentication = New v42package.Device.CAuthentication

                ' u[UserAuthIDAUTHGD460]>>>
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' u[UserAuthIDAUTHGD460]<<<

                If Not (source.Authentication.UserCollection Is Nothing) Then

                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)

                End If
                If Not (source.Authentication.TrackCollection Is Nothing) Then

                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)

                End If
            End If

            Return dest

        End Function


    End Class

End Namespace
