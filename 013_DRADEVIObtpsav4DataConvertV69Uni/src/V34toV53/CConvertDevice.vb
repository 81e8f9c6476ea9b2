' Converts device identity data and device data from the V34 data model into new V53 objects.
' DataDatatoV53 builds the address part itself and hands the authentication subtree to the
' UserAuth converters. It passes the application option only to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V34toV53
Public Class CConvertDevice

#Region " Device "

    ''' <summary>
    ''' Copies the six identity fields one-to-one into a new V53 device without transforming any of
    ''' them.
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice

        Dim _retDevice As New DataObjectV53.CDevice

        _retDevice.FWVersion = _Device.FWVersion
        _retDevice.HostAddress = _Device.HostAddress
        _retDevice.MacAddress = _Device.MacAddress
        _retDevice.ModelName = _Device.ModelName
        _retDevice.SysName = _Device.SysName
        _retDevice.SysObjectId = _Device.SysObjectId

        Return _retDevice

    End Function

    Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, _
                                         ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData

        Dim dest As New DataObjectV53.Device.CDeviceData

        ' The address object is always created, even when the source has none. Its abbreviation
        ' collection is filled only when the source has one.
        dest.Address = New DataObjectV53.Device.CAddress
        If Not source.Address Is Nothing Then
            If Not source.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        ' Authentication is converted only when present. AuthSetting is built fresh because
        ' Nothing is passed as the ByRef target, and users and tracks are converted only for
        ' collections that are not Nothing.
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New DataObjectV53.Device.CAuthentication
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If
        Return dest

    End Function

#End Region


End Class

End Namespace
