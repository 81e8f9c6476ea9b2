' Builds newer-model device objects from older-model ones: DeviceToV30 copies the six identity
' fields of a device, and DataDataToV30 rebuilds the address and authentication data by delegating
' each part to the Address and UserAuth converters. Parts missing in the source are skipped rather
' than created empty, except the address container, which is always created.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObjectV23  'DataObjectV2 is V20 Set Name
Imports DataObjectV23 = DRADEVIO.bt.psa.v3.DataObjectV30  'V20 = V23 data

Namespace V23toV30
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV20.CDevice) As DataObjectV23.CDevice
            Dim Device23 As New DataObjectV23.CDevice
            With Device23
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With
            Return Device23
        End Function

        Public Shared Function DataDataToV30(ByVal source As DataObjectV20.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
            Dim objV23Data As New DataObjectV23.Device.CDeviceData

            objV23Data.Address = New DataObjectV23.Device.CAddress

            ' Is Nothing = False reads as not Nothing, and AndAlso stops before AbbrCollection is
            ' read when Address is missing.
            If source.Address Is Nothing = False AndAlso _
            source.Address.AbbrCollection Is Nothing = False Then
                objV23Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If source.Authentication Is Nothing = False Then
                objV23Data.Authentication = New DataObjectV23.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate a new AuthSetting.
                objV23Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' User and track collections are converted only when present; otherwise they stay
                ' as the new CAuthentication leaves them.
                If source.Authentication.UserCollection Is Nothing = False Then
                    objV23Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If source.Authentication.TrackCollection Is Nothing = False Then
                    objV23Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return objV23Data
        End Function

    End Class
End Namespace
