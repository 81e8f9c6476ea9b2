' Builds V32 device objects from V611 ones. DeviceToV32 copies the identifying fields one to one.
' DataDataToV32 assembles address and authentication data by handing each V611 sub-collection that
' is present to its converter in the Address and UserAuth namespaces. The app option decides how a
' user-select track type is resolved, and it is also passed on to the user converter.
Imports DRADEVIO.bt.psa.v3

Namespace V611toV32
Public Class CConvertDevice

    ''' <summary>
    ''' Copies the six identity fields straight across, with no validation or conversion.
    ''' </summary>
    Public Shared Function DeviceToV32(ByVal _Device As psa.v4.DataObjectV611.CDevice) As v3.DataObjectV32.CDevice
        Dim _v32Device As New v3.DataObjectV32.CDevice

        _v32Device.FWVersion = _Device.FWVersion
        _v32Device.HostAddress = _Device.HostAddress
        _v32Device.MacAddress = _Device.MacAddress
        _v32Device.ModelName = _Device.ModelName
        _v32Device.SysName = _Device.SysName
        _v32Device.SysObjectId = _Device.SysObjectId

        Return _v32Device
    End Function

    Public Shared Function DataDataToV32(ByVal _DeviceData As psa.v4.DataObjectV611.Device.CDeviceData, _
                                         ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                                              As v3.DataObjectV32.Device.CDeviceData


        ' The V32 Address object is created even when the source has no address. Callers therefore
        ' get a non-null Address, and any collection the source lacks is left as the new CAddress
        ' sets it.
        Dim _v32deviceData As New v3.DataObjectV32.Device.CDeviceData
        _v32deviceData.Address = New v3.DataObjectV32.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _v32deviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _v32deviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _v32deviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication stays unset on the result when the source has none.
        If _DeviceData.Authentication IsNot Nothing Then
            _v32deviceData.Authentication = New v3.DataObjectV32.Device.CAuthentication

            ' The bulk user-select option becomes ConvertItem's IsNeedTrack flag. Passing Nothing
            ' as dest makes ConvertItem create a fresh V32 setting.
            Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            _v32deviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _v32deviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _v32deviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return _v32deviceData

    End Function


End Class
End Namespace
