' Copies V3.1 device data into new V6.0 objects. DevicetoV60 moves the device's identity fields
' across one to one. DataDatatoV60 builds the device data and hands the address abbreviations,
' authentication settings, users and tracks to the per-type V31toV60 converters.
Imports v4 = DRADEVIO.bt.psa.v4

Namespace V31toV60

    Public Class CConvertDevice

#Region "Published Method"

        Public Shared Function DevicetoV60(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV60.CDevice

            Dim dest As New v4.DataObjectV60.CDevice

            ' Each field is read from _Device with no null check, so the source device must not be
            ' Nothing.
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId

            Return dest
        End Function


        Public Overloads Shared Function DataDatatoV60(ByVal source As v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV60.Device.CDeviceData

            Dim dest As New v4.DataObjectV60.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers get an address
            ' object rather than Nothing. Authentication is only created when the source has one.
            dest.Address = New v4.DataObjectV60.Device.CAddress
            If (Not source.Address Is Nothing) Then
                If (Not source.Address.AbbrCollection Is Nothing) Then
                    dest.Address.AbbrCollection = v4.DataConvertV60.UnityToUnity.V31toV60.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If (Not source.Authentication Is Nothing) Then
                dest.Authentication = New v4.DataObjectV60.Device.CAuthentication()

                ' AuthSetting is passed without a null check. Passing Nothing as dest makes
                ' ConvertItem create the V6.0 setting, and ConvertItem reads members of the source
                ' setting, so that setting must exist.
                dest.Authentication.AuthSetting = v4.DataConvertV60.UnityToUnity.V31toV60.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not source.Authentication.UserCollection Is Nothing) Then
                    ' Only the user collection conversion receives the application options.
                    dest.Authentication.UserCollection = v4.DataConvertV60.UnityToUnity.V31toV60.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    dest.Authentication.TrackCollection = v4.DataConvertV60.UnityToUnity.V31toV60.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


#End Region


    End Class
End Namespace
