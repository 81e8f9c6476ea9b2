' Turns v74 device records into their v67 counterparts. DevicetoV67 copies six identity fields
' into a new object. DataDatatoV67 assembles the address book and authentication data by handing
' each part to the matching V74toV67 converter, and skips any part the source leaves as Nothing.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV67.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.PSW
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports v67device = DRADEVIO.bt.psa.v4.DataObjectV67
Imports v74device = DRADEVIO.bt.psa.v4.DataObjectV74


Namespace V74toV67
    Public Class CConvertDevice

        ''' <summary>
        ''' Only FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId are carried
        ''' over; every other field keeps whatever the new object starts with.
        ''' </summary>
        Public Shared Function DevicetoV67(ByVal _Device As v74device.CDevice) As v67device.CDevice
            Return New v67device.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress,
                                               .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName,
                                               .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function
        Public Shared Function DataDatatoV67(ByVal _DeviceData As v74device.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v67device.Device.CDeviceData
            Dim _DeviceDataV67 As New v67device.Device.CDeviceData()

            ' An address container is always created, even when the source has no address data, so
            ' the result never has a Nothing Address. Each of the three collections is converted
            ' only when its source is present.
            _DeviceDataV67.Address = New CAddress()
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    _DeviceDataV67.Address.AbbrCollection = V74toV67.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _DeviceDataV67.Address.GroupAbbrCollection = V74toV67.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _DeviceDataV67.Address.ProgramKeyCollection = V74toV67.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' The app option is read only inside this branch, so it must be non-Nothing whenever
            ' the source has authentication data. Without authentication data, the v67
            ' Authentication is left as the new CDeviceData has it.
            If (Not _DeviceData.Authentication Is Nothing) Then
                _DeviceDataV67.Authentication = New v67device.Device.CAuthentication()

                ' This option is passed as IsNeedTrack and decides whether a v74 "UserSelect"
                ' tracking type becomes "OnWithUserAuthentication" or "None". Passing Nothing as
                ' dest makes CAuthSetting.ConvertItem build a fresh setting.
                Dim _IsAppOptionV67UserTracking As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _DeviceDataV67.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsAppOptionV67UserTracking)

                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    _DeviceDataV67.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    ' IsMonochrome is used only here, by the tracking conversion.
                    _DeviceDataV67.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return _DeviceDataV67
        End Function


    End Class
End Namespace
