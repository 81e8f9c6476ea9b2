' Builds V55 device objects from V422 ones. DevicetoV55 copies the identifying fields of a device,
' and DataDatatoV55 assembles the address book and authentication parts by handing each
' sub-collection to its own converter under Address and UserAuth. Parts missing in the source are
' skipped rather than created, except that an Address container is always present in the result.
Imports DO55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports DO422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV55
    Public Class CConvertDevice

        Public Shared Function DevicetoV55(ByVal _Device As DO422.CDevice) As DO55.CDevice
            Dim NewDevice As New DO55.CDevice
            With NewDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return NewDevice
        End Function
        ''' <summary>
        ''' oAppOption is only passed on to the user converter and IsMonochrome only to the track
        ''' converter; neither is read directly here.
        ''' </summary>
        Public Shared Function DataDatatoV55(ByVal _DeviceData As DO422.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DO55.Device.CDeviceData
            Dim NewDeviceData As New DO55.Device.CDeviceData
            With NewDeviceData
                ' Address is created before the null check, so a source without an address book
                ' still yields an empty Address object. Each of its three collections is converted
                ' only when the source has it.
                .Address = New DO55.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Authentication, unlike Address, stays unset when the source has none.
                ' AuthSetting is converted with Nothing as the destination, so ConvertItem builds
                ' a new one.
                If Not _DeviceData.Authentication Is Nothing Then
                    .Authentication = New DO55.Device.CAuthentication
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If

            End With

            Return NewDeviceData
        End Function
    End Class

End Namespace
