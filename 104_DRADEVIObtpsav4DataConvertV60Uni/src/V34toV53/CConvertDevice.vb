' Converts device records from the V34 data objects to their V53 counterparts, with one shared
' function per record type. DevicetoV53 copies a device's identity fields one to one.
' DataDatatoV53 builds a device data object and hands its address-book and user-authentication
' parts to the converters in the Address and UserAuth namespaces. It passes the application
' options on only to the user conversion.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V34toV53.Common


Namespace V34toV53
    Public Class CConvertDevice

        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice
            Dim dest As New DataObjectV53.CDevice

            dest.FWVersion = _Device.FWVersion

            dest.HostAddress = _Device.HostAddress

            dest.MacAddress = _Device.MacAddress

            dest.ModelName = _Device.ModelName

            dest.SysName = _Device.SysName

            dest.SysObjectId = _Device.SysObjectId

            Return dest
        End Function

        Public Shared Function DataDatatoV53( _
            ByVal source As DataObjectV34.Device.CDeviceData, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DataObjectV53.Device.CDeviceData
            Dim dest As New DataObjectV53.Device.CDeviceData

            ' The V53 address object is created unconditionally, so the result has one even when
            ' the source has no address or no abbreviation collection.
            dest.Address = New DataObjectV53.Device.CAddress

            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = V34toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV53.Device.CAuthentication
                ' Passing Nothing makes the settings converter allocate a fresh V53 setting
                ' object.
                dest.Authentication.AuthSetting = V34toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = V34toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = V34toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
