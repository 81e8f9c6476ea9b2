' Builds V61 device objects from their V32 counterparts through two independent shared functions.
' DevicetoV61 copies the device identity fields one to one. DataDatatoV61 builds the device data
' and hands the authentication parts to the UserAuth converters. It passes the application option
' only to the user collection conversion.
Namespace V32toV61
    ''' <summary>
    ''' Class for changing 3.2MeapData to 6.1UnityData
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Data changer from MeapData(V32) Device to UnityData(V61) Device
        ''' </summary>
        ''' <param name="_Device">MeapData(V32) Device</param>
        ''' <returns>UnityData(V61) Device</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV61(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) _
        As DRADEVIO.bt.psa.v4.DataObjectV61.CDevice
            ' A fresh V61 device is made on each call, and only the six fields below are carried
            ' over, so every other V61 field keeps the value its constructor gives it.
            Dim _rDevice As New DRADEVIO.bt.psa.v4.DataObjectV61.CDevice
            _rDevice.FWVersion = _Device.FWVersion

            _rDevice.HostAddress = _Device.HostAddress
            _rDevice.MacAddress = _Device.MacAddress
            _rDevice.ModelName = _Device.ModelName

            _rDevice.SysName = _Device.SysName
            _rDevice.SysObjectId = _Device.SysObjectId
            Return _rDevice

        End Function

        Public Shared Function DataDatatoV61(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
            ' Address is created even when the source has none, so a caller can read dest.Address
            ' without a null check; its AbbrCollection is set only when both the source Address
            ' and its AbbrCollection exist.
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            ' Unlike Address, Authentication stays Nothing on the result when the source has none.
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create the V61 setting itself and
                ' return it.
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user collection conversion receives oAppOption; a missing user or
                    ' track collection leaves the matching V61 collection unset.
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest

        End Function

    End Class
End Namespace
