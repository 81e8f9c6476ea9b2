' Converts V40 device objects into their V55 counterparts. DevicetoV55 copies the identifying
' fields of one device. DataDatatoV55 builds the device data by passing the address abbreviations
' and the authentication setting, users and tracks to the per-type converters under
' UnityToUnity.V40toV55. Each method creates a new V55 object and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Namespace V40toV55
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the six identification fields one for one into a new V55 device; _Device must not
        ''' be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice
            Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId


            Return oDevice


        End Function

        ''' <summary>
        ''' source must not be Nothing. oAppOption is not used here and is only passed on to the
        ''' user collection converter.
        ''' </summary>
        Public Shared Function DataDatatoV55(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData
            Dim _PSDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData

            ' Address is always created, so the result has an Address even when the source has
            ' none. Its AbbrCollection is filled only when both the source Address and its
            ' collection exist.
            _PSDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAddress
            If (Not source.Address Is Nothing) AndAlso (Not source.Address.AbbrCollection Is Nothing) Then
                _PSDeviceData.Address.AbbrCollection = UnityToUnity.V40toV55.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication stays Nothing in the result when the source has none. AuthSetting is
            ' converted with no null check, so a source Authentication must carry one. Passing
            ' Nothing as dest makes CAuthSetting.ConvertItem create the V55 setting.
            If Not source.Authentication Is Nothing Then
                _PSDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAuthentication

                _PSDeviceData.Authentication.AuthSetting = UnityToUnity.V40toV55.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                If Not source.Authentication.UserCollection Is Nothing Then
                    _PSDeviceData.Authentication.UserCollection = UnityToUnity.V40toV55.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    _PSDeviceData.Authentication.TrackCollection = UnityToUnity.V40toV55.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return _PSDeviceData

        End Function


    End Class
End Namespace
