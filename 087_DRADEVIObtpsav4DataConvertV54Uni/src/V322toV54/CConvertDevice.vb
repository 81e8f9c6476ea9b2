' Converts V322 device objects into their V54 counterparts. DevicetoV54 copies the device identity
' fields into a new object. DataDatatoV54 builds new device data and passes the address-book and
' authentication parts to the V322toV54 converters for abbreviations, auth settings, users and
' tracks.
Namespace V322toV54
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity fields one to one into a new V54 device; _Device must be
        ''' non-null and no field is transformed.
        ''' </summary>
        Public Shared Function DevicetoV54(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

            Dim objCDevice As New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice()

            objCDevice.FWVersion = _Device.FWVersion
            objCDevice.HostAddress = _Device.HostAddress
            objCDevice.MacAddress = _Device.MacAddress
            objCDevice.ModelName = _Device.ModelName
            objCDevice.SysName = _Device.SysName
            objCDevice.SysObjectId = _Device.SysObjectId
            Return objCDevice

        End Function

        ''' <summary>
        ''' Always returns a new object and needs a non-null source, whose Address and
        ''' Authentication may each be Nothing and are then skipped. oAppOption reaches only the
        ''' user conversion, IsMonochrome only the track conversion.
        ''' </summary>
        Public Shared Function DataDatatoV54(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData
            Dim objCDeviceData As DataObjectV54.Device.CDeviceData
            objCDeviceData = New DataObjectV54.Device.CDeviceData()
            With objCDeviceData

                ' Address is created even when the source has none, so the result always carries
                ' an address object, possibly without a collection.
                .Address = New DataObjectV54.Device.CAddress

                If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = DataConvertV54.UnityToUnity.V322toV54.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                If (Not source.Authentication Is Nothing) Then
                    .Authentication = New DataObjectV54.Device.CAuthentication

                    ' Passing Nothing as dest makes ConvertItem create the V54 setting itself;
                    ' source.Authentication.AuthSetting must not be Nothing because ConvertItem
                    ' reads it without a check.
                    .Authentication.AuthSetting = DataConvertV54.UnityToUnity.V322toV54.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    If (Not source.Authentication.UserCollection Is Nothing) Then
                        .Authentication.UserCollection = DataConvertV54.UnityToUnity.V322toV54.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    If (Not source.Authentication.TrackCollection Is Nothing) Then
                        .Authentication.TrackCollection = DataConvertV54.UnityToUnity.V322toV54.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If


            End With
            Return objCDeviceData
        End Function

    End Class
End Namespace
