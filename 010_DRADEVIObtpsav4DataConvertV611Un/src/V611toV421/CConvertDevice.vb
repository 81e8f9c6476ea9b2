' Builds V421 device objects from V422 ones. DeviceToV421 copies the identity fields into a new
' device. DataDataToV421 assembles the device data by delegating the address books and
' authentication parts to the per-area converters, setting each part only when the source has it,
' and passes the application option on to the user and auth-setting converters.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV421
Public Class CConvertDevice

    ''' <summary>
    '''	 Convert Device
    ''' </summary>
    ''' <param name="_Device">Old Device Info</param>
    ''' <returns>New Device Info</returns>
    Public Shared Function DeviceToV421(ByVal _Device As V422.CDevice) As V421.CDevice

        ' Always a new object; only these six identity fields are carried over, and the rest keep
        ' whatever the V421 constructor sets.
        Dim DeviceV421 As New V421.CDevice()

        DeviceV421.FWVersion = _Device.FWVersion
        DeviceV421.HostAddress = _Device.HostAddress
        DeviceV421.MacAddress = _Device.MacAddress
        DeviceV421.ModelName = _Device.ModelName
        DeviceV421.SysName = _Device.SysName
        DeviceV421.SysObjectId = _Device.SysObjectId

        Return DeviceV421

    End Function

    ''' <summary>
    '''	 Convert DeviceInfo
    ''' </summary>
    ''' <param name="_DeviceData">Old DeviceInfo Data</param>
    ''' <returns>New DeviceInfo Data</returns>
    Public Shared Function DataDataToV421(ByVal _DeviceData As V422.Device.CDeviceData, _
                                          ByVal _AppOption As CAppOption) As V421.Device.CDeviceData

        Dim DeviceInfoV421 As New V421.Device.CDeviceData()

        ' The address container is created even when the source has no Address, so the result
        ' always has one; each collection inside is set only when its source collection is
        ' present.
        DeviceInfoV421.Address = New V421.Device.CAddress()
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                'Addrss Abbr
                DeviceInfoV421.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                DeviceInfoV421.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                DeviceInfoV421.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        ' Unlike Address, Authentication is created only when the source has it; otherwise it
        ' keeps whatever the new CDeviceData holds.
        If Not _DeviceData.Authentication Is Nothing Then

            DeviceInfoV421.Authentication = New V421.Device.CAuthentication()

            'User auth Setting 
            Dim OptionSetting As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as the destination makes ConvertItem build a new setting, and the
            ' option flag decides how a "UserSelect" track type is resolved; the source
            ' AuthSetting is read without a Nothing check.
            DeviceInfoV421.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, OptionSetting)

            'Auth User
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                DeviceInfoV421.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'Track
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                DeviceInfoV421.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return DeviceInfoV421

    End Function

End Class
End Namespace
