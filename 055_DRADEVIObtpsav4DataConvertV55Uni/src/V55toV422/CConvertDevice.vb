' Converts a device record and its stored data from V55 objects to V422 ones. DeviceToV422 copies
' identifying properties into a new device. DataDataToV422 builds new device data and hands the
' address and authentication parts to per-area converters, passing the app option down so that
' user and authentication conversion can depend on it.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device

Namespace V55toV422
Public Class CConvertDevice

    ''' <summary>
    ''' Produces a fresh object on every call and carries over only the six identity properties
    ''' listed.
    ''' </summary>
    Public Shared Function DeviceToV422(ByVal _Device As DataObjectV55.CDevice) As DataObjectV422.CDevice
        Dim v422Device As New DataObjectV422.CDevice
        v422Device.FWVersion = _Device.FWVersion
        v422Device.HostAddress = _Device.HostAddress
        v422Device.MacAddress = _Device.MacAddress
        v422Device.ModelName = _Device.ModelName
        v422Device.SysName = _Device.SysName
        v422Device.SysObjectId = _Device.SysObjectId
        Return v422Device
    End Function

    Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.CDeviceData

        Dim deviceData As New DataObjectV422.Device.CDeviceData

        ' Address
        deviceData.Address = New CAddress
        ' The Address object above is created unconditionally, so the result always has one even
        ' when the source has none. Each sub-collection is converted only when present; otherwise
        ' it is left as the new CAddress provides it.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                deviceData.Address.AbbrCollection = UnityToUnity.V55toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                deviceData.Address.GroupAbbrCollection = UnityToUnity.V55toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                deviceData.Address.ProgramKeyCollection = UnityToUnity.V55toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        ' Authentication
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is created only when the source has one. Otherwise the result keeps
            ' whatever CDeviceData sets up for it.
            deviceData.Authentication = New CAuthentication

            ' BulkFunctionConvertUserSelect decides how CAuthSetting.ConvertItem maps a
            ' "UserSelect" track type: True gives "OnWithUserAuthentication" and False gives
            ' "None". Nothing is passed as dest, so a new setting is always built and only the
            ' return value is used.
            Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            deviceData.Authentication.AuthSetting = UnityToUnity.V55toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

            ' User
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                deviceData.Authentication.UserCollection = UnityToUnity.V55toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            ' Track
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                deviceData.Authentication.TrackCollection = UnityToUnity.V55toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return deviceData

    End Function

End Class
End Namespace
