' Builds V53 device objects from V31 ones: DevicetoV53 copies the device identity fields, and
' DataDatatoV53 assembles the address and authentication sections by delegating each collection to
' its own converter class.
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV53
    Public Class CConvertDevice
        ''' <summary>Device情報を格納</summary>
        ''' <param name="_Device">設定情報(V31)</param>
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV53.CDevice
            ' Only these six identity values are carried over; every other V53 property keeps
            ' whatever the new object starts with.
            Dim oDestDevice As New v4.DataObjectV53.CDevice()
            oDestDevice.FWVersion = _Device.FWVersion
            oDestDevice.HostAddress = _Device.HostAddress       '' HotAddress(must put first)
            oDestDevice.MacAddress = _Device.MacAddress
            oDestDevice.ModelName = _Device.ModelName
            oDestDevice.SysName = _Device.SysName
            oDestDevice.SysObjectId = _Device.SysObjectId

            Return oDestDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV31.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As v4.DataObjectV53.Device.CDeviceData
            Dim dest As New v4.DataObjectV53.Device.CDeviceData()

            ' Address is created even when the source has none, so the result always carries an
            ' Address; AbbrCollection is converted only when both the source address and its
            ' collection exist.
            dest.Address = New v4.DataObjectV53.Device.CAddress()
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = V31toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Authentication is created only when the source has one, otherwise it stays as the
            ' new CDeviceData left it. AuthSetting is converted with Nothing as the destination,
            ' and oAppOption is used solely by the user collection conversion.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New v4.DataObjectV53.Device.CAuthentication()
                dest.Authentication.AuthSetting = v4.DataConvertV66.UnityToUnity.V31toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = v4.DataConvertV66.UnityToUnity.V31toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertV66.UnityToUnity.V31toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
