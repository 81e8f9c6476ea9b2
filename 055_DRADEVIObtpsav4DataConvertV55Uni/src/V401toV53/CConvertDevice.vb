' Turns V401 device objects into V53 ones. DevicetoV53 copies the identity fields into a new
' device. DataDatatoV53 builds new device data, hands each address collection to the Address
' helpers and the authentication parts to the UserAuth helpers, and skips any part the source
' lacks. The AppOption is only passed on to the user-collection conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V401toV53
Public Class CConvertDevice


    ''' <summary>
    ''' Each call returns a new object; only these six identity fields are copied, and every other
    ''' field keeps the V53 default.
    ''' </summary>
    Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice


        Dim V53 As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
        V53.FWVersion = _Device.FWVersion
        V53.HostAddress = _Device.HostAddress
        V53.MacAddress = _Device.MacAddress
        V53.ModelName = _Device.ModelName
        V53.SysName = _Device.SysName
        V53.SysObjectId = _Device.SysObjectId
        Return V53
    End Function

    Public Shared Function DataDatatoV53(ByVal _DeviceData As V401Device.CDeviceData _
    , ByVal _AppOption As AppOption.CAppOption) As V53Device.CDeviceData

        Dim DeviceData As New V53Device.CDeviceData
        ' Address is always created, so the result has a non-Nothing Address even when the source
        ' has none; collections not converted below stay at their defaults.
        DeviceData.Address = New V53Device.CAddress

        'AddressInformation
        If _DeviceData.Address Is Nothing = False Then


            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'Authentication Information
        If _DeviceData.Authentication Is Nothing = False Then
            ' Authentication is created only when the source has one. AuthSetting is converted
            ' with dest Nothing, so ConvertItem builds a new V53 setting.
            DeviceData.Authentication = New V53Device.CAuthentication
            DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            ' Nothing collections are skipped, leaving the V53 collection at its default.
            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return DeviceData

    End Function

End Class
End Namespace
