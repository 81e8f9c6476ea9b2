' Builds V40 device objects from V3.4 ones: DeviceToV40 copies the device identity, and
' DataDataToV40 assembles new device data from the address abbreviations and the authentication
' part. DataDataToV40 hands each collection to its V34toV40 converter. Abbreviations go through
' CAbbr.CreateCollection, so Box, WebDav and group-abbreviation entries are dropped. Nothing else
' in the source device data is read.
Namespace V34toV40

    Public Class CConvertDevice


        ''' <summary>
        ''' Copies only the device identity fields (firmware version, host and MAC address, model,
        ''' system name and object ID) into a new V40 device. Nothing else from the V34 device is
        ''' carried over.
        ''' </summary>
        Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice

            Dim objV40Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice

            objV40Device = New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice()

            With objV40Device

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return objV40Device

        End Function

        ''' <summary>
        ''' The result always has an Address, left empty when the source has no address or no
        ''' abbreviation collection, while Authentication stays unset unless the source has one.
        ''' </summary>
        Public Shared Function DataDataToV40(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData


            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData

            'Address
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'Authentication
            If Not source.Authentication Is Nothing Then
                Dim destAuth As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAuthentication
                destAuth = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAuthentication()

                ' AuthSetting is converted whenever Authentication exists, with Nothing as dest.
                ' The user and track collections are converted only when present and are otherwise
                ' left as the new CAuthentication holds them.
                destAuth.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    destAuth.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    destAuth.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

                ' The authentication object is attached only after all its parts are converted.
                dest.Authentication = destAuth
            End If

            Return dest

        End Function


    End Class


End Namespace
