' Turns V53 device objects into V30 ones. DeviceToV30 copies the device identity fields.
' DataDataToV30 converts the device data by delegating address-book collections to the Address
' converters and authentication data to the UserAuth converters. Parts missing in the source are
' skipped, so the V30 result holds only what the source supplied.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V53toV30
Public Class CConvertDevice

    Public Shared Function DeviceToV30(ByVal _Device As DataObjectV53.CDevice) As DataObjectV30.CDevice
        ' The function name serves as the result variable, and six identity fields are copied,
        ' from the firmware version to the system object id.
        DeviceToV30 = New DataObjectV30.CDevice
        'Convert to V3.0
        DeviceToV30.FWVersion = _Device.FWVersion
        DeviceToV30.HostAddress = _Device.HostAddress
        DeviceToV30.MacAddress = _Device.MacAddress
        DeviceToV30.ModelName = _Device.ModelName
        DeviceToV30.SysName = _Device.SysName
        DeviceToV30.SysObjectId = _Device.SysObjectId

        Return DeviceToV30
    End Function

    Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption) As DataObjectV30.Device.CDeviceData
        DataDataToV30 = New DataObjectV30.Device.CDeviceData
        Try
            ' The V30 address object is created even when the source has no address part, so the
            ' result always has a non-null Address.
            DataDataToV30.Address = New DataObjectV30.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                'AbbrCollection
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ' Uses CreateCollection, which goes through the V31 format, rather than the
                    ' reflection-based Convert overload.
                    DataDataToV30.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'GroupAbbrCollection
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DataDataToV30.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'ProgramKeyCollection
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DataDataToV30.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has it. Inside it, AuthSetting is
                ' converted without its own null check, and _AppOption must be non-null because
                ' its BulkFunctionConvertUserSelect is read.
                DataDataToV30.Authentication = New DataObjectV30.Device.CAuthentication
                'AuthSetting
                DataDataToV30.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                'UserCollection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    DataDataToV30.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'TrackCollection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DataDataToV30.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DataDataToV30
        Catch ex As Exception
            ' Any exception is passed on to the caller, so no partly filled object is returned.
            Throw
        End Try
    End Function

End Class
End Namespace
