' Converts a V67 device record and its stored settings into V62 objects by handing each part to
' its own converter. DevicetoV62 copies the six identifying fields of the device. DataDatatoV62
' assembles address and authentication data from the Address and UserAuth converters, and passes
' the application options and the monochrome flag on to the user and track conversions.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62


Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports System.Text


Namespace V67toV62
    Public Class CConvertDevice


        Public Shared Function DevicetoV62(ByVal _Device As DataObjectV67.CDevice) As DataObjectV62.CDevice
            Dim oDevice As DataObjectV62.CDevice
            oDevice = New DataObjectV62.CDevice
            With oDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return oDevice
        End Function

        Public Shared Function DataDatatoV62(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV62.Device.CDeviceData
            Dim oDeviceData As New DataObjectV62.Device.CDeviceData

            Dim IsNeedTrack As Boolean

            ' The V62 Address container is created even when the source has none, so the result
            ' always has an Address. Its collections are set only for source collections that
            ' exist.
            oDeviceData.Address = New DataObjectV62.Device.CAddress
            If (Not (_DeviceData.Address Is Nothing)) Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ' Abbreviated addresses go through CreateCollection, which drops entries whose
                    ' send mode is NotRegistered. Group and program-key collections are converted
                    ' in full.
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is built only when the source has it. Otherwise
            ' oDeviceData.Authentication is not assigned here.
            If (Not (_DeviceData.Authentication Is Nothing)) Then
                oDeviceData.Authentication = New DataObjectV62.Device.CAuthentication
                ' The BulkFunctionConvertUserSelect option becomes the third argument of the
                ' setting conversion. The user collection instead receives the whole options
                ' object.
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                With oDeviceData.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ' IsMonochrome reaches only the track conversion.
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                    End If
                End With
            End If
            Return oDeviceData
        End Function


    End Class

End Namespace
