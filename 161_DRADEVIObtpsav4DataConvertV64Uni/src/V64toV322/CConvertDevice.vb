' Converts top-level device records from the V64 model to V322. DeviceToV322 copies the device's
' identity fields into a new object. DataDataToV322 assembles the device data by handing the
' address collections and the authentication parts to the per-type converters in the Address and
' UserAuth namespaces. It passes the application options down where user and track handling depend
' on them.
Namespace V64toV322
Public Class CConvertDevice
    Public Shared Function DeviceToV322(ByVal _Device As DataObjectV64.CDevice) As DataObjectV322.CDevice
        Dim _DeviceV322 As New DataObjectV322.CDevice

        _DeviceV322.FWVersion = _Device.FWVersion
        _DeviceV322.HostAddress = _Device.HostAddress
        _DeviceV322.MacAddress = _Device.MacAddress
        _DeviceV322.ModelName = _Device.ModelName
        _DeviceV322.SysName = _Device.SysName
        _DeviceV322.SysObjectId = _Device.SysObjectId

        Return _DeviceV322
    End Function

    Public Shared Function DataDataToV322(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV322.Device.CDeviceData
        Dim DeviceDataV322 As New DataObjectV322.Device.CDeviceData
        ' Address is always created, even when the source has none, so the result never has a
        ' Nothing Address; each sub-collection is converted only when present and otherwise keeps
        ' the V322 default.
        DeviceDataV322.Address = New DataObjectV322.Device.CAddress

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceDataV322.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceDataV322.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceDataV322.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication stays unset when the source has none.
        If _DeviceData.Authentication IsNot Nothing Then
            DeviceDataV322.Authentication = New DataObjectV322.Device.CAuthentication

            ' This option decides how a source track type of UserSelect is resolved inside
            ' CAuthSetting.ConvertItem.
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing as destination makes ConvertItem build a new setting; the source
            ' AuthSetting must not be Nothing because ConvertItem reads its members directly.
            DeviceDataV322.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceDataV322.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceDataV322.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return DeviceDataV322
    End Function
End Class
End Namespace
