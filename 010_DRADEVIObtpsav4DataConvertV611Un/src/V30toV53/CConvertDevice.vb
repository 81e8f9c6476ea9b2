' Converts a V30 device and its device data into the V53 types. DevicetoV53 copies six identity
' fields into a new object. DataDatatoV53 builds a new data object whose address and
' authentication parts are filled by the V30toV53 Address and UserAuth converters. Only the user
' conversion receives the application options, and only the auth-setting conversion receives the
' monochrome flag.
Imports DRADEVIO.BT.PSA.v4.DataObjectV53
Imports DRADEVIO.BT.PSA.v3.DataObjectV30
Imports DRADEVIO.BT.PSA.v2.Plugin.InterfaceDefine.AppOption

Namespace V30toV53

#Region " CConvertDevice "

    Public Class CConvertDevice

        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV30.CDevice) As v4.DataObjectV53.CDevice
            Dim iDevice As New v4.DataObjectV53.CDevice

            iDevice.FWVersion = _Device.FWVersion
            iDevice.HostAddress = _Device.HostAddress
            iDevice.MacAddress = _Device.MacAddress
            iDevice.ModelName = _Device.ModelName
            iDevice.SysName = _Device.SysName
            iDevice.SysObjectId = _Device.SysObjectId

            Return iDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV30.Device.CDeviceData, _
                                                ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim dest As New v4.DataObjectV53.Device.CDeviceData

            ' Address is created even when source has none, so dest.Address is never Nothing; its
            ' abbreviation collection is filled only when both source levels exist.
            dest.Address = New v4.DataObjectV53.Device.CAddress
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = v4.DataConvertV611.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' When source has no Authentication, nothing is created here and dest.Authentication
            ' stays as the new CDeviceData left it.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New v4.DataObjectV53.Device.CAuthentication

                ' Passing Nothing makes ConvertItem create a fresh setting object, which is then
                ' stored here.
                dest.Authentication.AuthSetting = v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function
    End Class

#End Region

End Namespace
