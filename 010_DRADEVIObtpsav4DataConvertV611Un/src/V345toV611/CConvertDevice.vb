' Creates V611 device objects from V345 ones. DevicetoV611 copies the device identity fields.
' DataDatatoV611 builds the address book and user authentication data by handing each part to its
' own converter in the Address and UserAuth namespaces, skipping any part the source does not
' have.
Namespace V345toV611
Public Class CConvertDevice


    ''' <summary>
    ''' Always returns a new V611 device; only these six identity fields are copied, and every other
    ''' member keeps what the new object starts with.
    ''' </summary>
    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV345.CDevice) As DataObjectV611.CDevice

        DevicetoV611 = New DataObjectV611.CDevice

        DevicetoV611.FWVersion = _Device.FWVersion
        DevicetoV611.HostAddress = _Device.HostAddress
        DevicetoV611.MacAddress = _Device.MacAddress
        DevicetoV611.ModelName = _Device.ModelName
        DevicetoV611.SysName = _Device.SysName
        DevicetoV611.SysObjectId = _Device.SysObjectId

    End Function

    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
        DataDatatoV611 = New DataObjectV611.Device.CDeviceData

        ' The Address container is created even when the source has none, so the result always
        ' carries one; each collection is converted only when present in the source.
        DataDatatoV611.Address = New DataObjectV611.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                DataDatatoV611.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If


            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                DataDatatoV611.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If


            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                DataDatatoV611.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        ' Authentication is created only when the source has it. Its AuthSetting is converted into
        ' a fresh instance because Nothing is passed as dest, and it is read without a Nothing
        ' check.
        If Not _DeviceData.Authentication Is Nothing Then
            DataDatatoV611.Authentication = New DataObjectV611.Device.CAuthentication
            DataDatatoV611.Authentication.AuthSetting = DataConvertV611.UnityToUnity.V345toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' The user list takes the application options and the track list takes the
                ' monochrome flag; both are passed through unchanged to those converters.
                DataDatatoV611.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                DataDatatoV611.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return DataDatatoV611
    End Function

End Class
End Namespace
