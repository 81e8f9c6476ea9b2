' Maps a V511s device and its device data onto new V55 objects. The identifying properties are
' copied directly, while the address and authentication parts go to the per-type converters.
' DataDatatoV55 passes the app option to the user conversion and the monochrome flag to the track
' conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V511stoV55
Public Class CConvertDevice
    Public Shared Function DevicetoV55(ByVal _Device As DataObjectV511s.CDevice) As DataObjectV55.CDevice
        ' A new V55 device is built on every call, and only these six properties are carried over
        ' from the source.
        Dim returnDeviece As New DataObjectV55.CDevice()
        returnDeviece.FWVersion = _Device.FWVersion
        returnDeviece.HostAddress = _Device.HostAddress
        returnDeviece.MacAddress = _Device.MacAddress
        returnDeviece.ModelName = _Device.ModelName
        returnDeviece.SysName = _Device.SysName
        returnDeviece.SysObjectId = _Device.SysObjectId
        Return returnDeviece
    End Function

    Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
        Dim returnDeviece As New DataObjectV55.Device.CDeviceData()

        '---Address
        returnDeviece.Address = New DataObjectV55.Device.CAddress()
        ' The V55 Address object is created even when the source has none, so callers always get
        ' an Address. Each of its collections is converted only when the source collection is not
        ' Nothing; otherwise it keeps the default from the new CAddress.
        If (Not _DeviceData.Address Is Nothing) Then
            If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then returnDeviece.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then returnDeviece.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then returnDeviece.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
        '---Authorization
        If (Not _DeviceData.Authentication Is Nothing) Then
            returnDeviece.Authentication = New DataObjectV55.Device.CAuthentication()
            ' Nothing is passed as the destination, so ConvertItem builds a new setting, and its
            ' return value is what gets stored.
            returnDeviece.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then returnDeviece.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then returnDeviece.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If

        Return returnDeviece
    End Function
End Class
End Namespace
