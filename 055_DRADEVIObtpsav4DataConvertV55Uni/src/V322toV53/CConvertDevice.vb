' Maps V322 device objects to their V53 counterparts. DevicetoV53 copies six identity fields one
' to one. DataDatatoV53 builds a new V53 device data object and passes each area to its own
' converter: address abbreviations, the authentication setting, users and tracks. The application
' option goes to the user converter and the monochrome flag goes to the track converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV53
    Public Class CConvertDevice
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
            Dim value As New DataObjectV53.CDevice

            value.FWVersion = _Device.FWVersion
            value.HostAddress = _Device.HostAddress
            value.MacAddress = _Device.MacAddress
            value.ModelName = _Device.ModelName
            value.SysName = _Device.SysName
            value.SysObjectId = _Device.SysObjectId

            Return value
        End Function
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim dest As New DataObjectV53.Device.CDeviceData

            ' The V53 Address is created on every call, even when the source has no address or no
            ' abbreviation collection, so callers get an empty address rather than Nothing.
            dest.Address = New DataObjectV53.Device.CAddress
            If (Not (source.Address Is Nothing)) AndAlso (Not (source.Address.AbbrCollection Is Nothing)) Then
                dest.Address.AbbrCollection = DataConvertV55.UnityToUnity.V322toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Unlike Address, Authentication stays Nothing on the result when the source has none.
            ' When it is present, the setting is converted into a fresh object because Nothing is
            ' passed as the target.
            If (Not source.Authentication Is Nothing) Then
                dest.Authentication = New DataObjectV53.Device.CAuthentication
                dest.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V322toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not (source.Authentication.UserCollection Is Nothing)) Then
                    dest.Authentication.UserCollection = DataConvertV55.UnityToUnity.V322toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not (source.Authentication.TrackCollection Is Nothing)) Then
                    dest.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V322toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return dest
        End Function
    End Class
End Namespace
