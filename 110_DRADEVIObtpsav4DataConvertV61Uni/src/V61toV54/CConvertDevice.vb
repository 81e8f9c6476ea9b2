' Converts top-level V61 device objects into new V54 ones. DeviceToV54 copies the identifying
' fields of a device. DataDataToV54 builds the device data by handing the address collections and
' the authentication block to the per-type converters in the Address and UserAuth namespaces. It
' also passes the application options and the monochrome flag down to the user and track
' converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V61toV54

    Public Class CConvertDevice

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Deviceを変換する
        ''' </summary>
        ''' <param name="_Device">Device</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function DeviceToV54(ByVal _Device As DataObjectV61.CDevice) As DataObjectV54.CDevice
            ' Only these six identity fields are carried over. Every other member of the V54
            ' device keeps whatever its constructor gives it.
            Dim devDevice As New DataObjectV54.CDevice

            devDevice.FWVersion = _Device.FWVersion
            devDevice.HostAddress = _Device.HostAddress
            devDevice.MacAddress = _Device.MacAddress
            devDevice.ModelName = _Device.ModelName
            devDevice.SysName = _Device.SysName
            devDevice.SysObjectId = _Device.SysObjectId

            Return devDevice
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' DeviceDataを変換する
        ''' </summary>
        ''' <param name="_DeviceData">変換元データ</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function DataDataToV54(ByVal _DeviceData As DataObjectV61.Device.CDeviceData, ByVal _AppOption As CAppOption,
                                              IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData
            Dim deviceData As New DataObjectV54.Device.CDeviceData

            'Address
            deviceData.Address = New DataObjectV54.Device.CAddress()
            ' The V54 Address is always created, so callers get an address object even when the
            ' source has none. Each collection is converted only when it is present and otherwise
            ' keeps its constructed value.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    deviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    deviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    deviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証情報
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is built only when the source has it; otherwise the V54 field
                ' stays as the constructor set it. AuthSetting is converted below without a null
                ' check, so the source must supply one whenever Authentication exists.
                deviceData.Authentication = New DataObjectV54.Device.CAuthentication()

                ' This option travels into CAuthSetting.ConvertItem as IsNeedTrack, where it
                ' decides what a TrackType of "UserSelect" becomes. _AppOption must be non-null
                ' whenever authentication data is present, since it is read here without a check.
                Dim IsNeedFunctionConvert As Boolean = _AppOption.BulkFunctionConvertUserSelect

                'UserAuth
                deviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedFunctionConvert)

                ' Users and tracks are converted with the same application options, and tracks
                ' also receive IsMonochrome. A collection that is Nothing in the source is skipped
                ' and keeps its constructed value.
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    deviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    deviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return deviceData
        End Function
    End Class

End Namespace
