' Builds V30 device objects from V50 ones. DeviceToV30 copies the device identity fields.
' DataDataToV30 converts only the authentication part of the device data, passing the auth
' setting, user collection and track collection to the matching UserAuth converters. Each call
' returns a newly created V30 object, and the V50 input is not changed.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

Namespace V50toV30

Public Class CConvertDevice

    ''' <summary>
    ''' CDeviceのデータを展開する
    ''' </summary>
    ''' <param name="_Device">変換前CDevice</param>
    ''' <returns>変換後CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        ' Only these six identity fields are carried into the new V30 device. Any other fields of
        ' the V30 CDevice are left at whatever its constructor sets.
        Dim v30Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        With v30Device
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

        End With

        Return v30Device

    End Function

    ''' <summary>
    ''' CDevideDataのデータを展開する
    ''' </summary>
    ''' <param name="_DeviceData">変換前CDeviceData</param>
    ''' <returns>変換後CDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' When the source has no Authentication, this object is returned with no Authentication
        ' assigned here.
        Dim v30DeviceData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        Try
            If Not _DeviceData.Authentication Is Nothing Then
                v30DeviceData.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication
                ' The BulkFunctionConvertUserSelect option is read once here and passed as a flag
                ' to the auth setting converter. The full options object goes to the user
                ' converter.
                Dim bConvert As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' AuthSetting is converted without a null check, unlike the two collections below.
                v30DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvert)

                ' Each collection is converted only when it is present. A missing collection
                ' leaves the V30 property as the CAuthentication constructor set it.
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    v30DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    v30DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If
            Return v30DeviceData

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see the failure unchanged.
            Throw
        End Try

    End Function

End Class
End Namespace
