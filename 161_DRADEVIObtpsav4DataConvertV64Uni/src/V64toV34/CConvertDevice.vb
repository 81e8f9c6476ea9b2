' Builds V34 device objects from V64 ones. DeviceToV34 copies a device's identifying fields, and
' DataDataToV34 assembles a V34 device data tree by passing each present V64 part to the matching
' converter in the Address and UserAuth namespaces. The application option decides how user-select
' tracking and users are converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V64toV34
Public Class CConvertDevice

#Region "不使用 DeviceConvert"
    ''' <summary>
    ''' DeviceをV34以下バージョンへ変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV34(ByVal _Device As CDevice) As DataObjectV34.CDevice
        ' Only these six identity fields are copied; every other V34 device property stays at its
        ' default.
        Dim result As New DataObjectV34.CDevice
        With result
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return result
    End Function

#End Region

#Region "不使用 DeviceData"

    ''' <summary>
    ''' DeviceData全体をV34以下バージョンへ変換する(v4.0)
    ''' </summary>
    ''' <param name="_DeviceData">変換元のDeviceData</param>
    ''' <returns>変換後のDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV34(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
        Dim result As New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData

        ' Address is created before the source check, so the result always has an Address even
        ' when the V64 data has none. Each collection is converted only when present and otherwise
        ' left at its V34 default.
        result.Address = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress

        If _DeviceData.Address Is Nothing = False Then
            'AddressBook
            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication is created only when the source has one; otherwise this
        ' method leaves the result's Authentication unset.
        If (Not _DeviceData.Authentication Is Nothing) Then
            Dim isNeedTrack As Boolean
            'user Auth
            result.Authentication = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication
            ' This flag reaches CAuthSetting.ConvertItem, where it decides whether a UserSelect
            ' track type becomes OnWithUserAuthentication or None. Nothing is passed as dest, so a
            ' new V34 setting is built.
            isNeedTrack = _AppOption.BulkFunctionConvertUserSelect
            result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                ' The whole option object goes to the user converter, whereas the auth setting
                ' receives only the single flag taken from it.
                result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return result
    End Function

#End Region


End Class
End Namespace
