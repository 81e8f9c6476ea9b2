' Builds V60 device objects from their V53 counterparts. DeviceToV60 copies the six identity
' fields of a device. DataDataToV60 assembles the device data by passing each address and
' authentication collection to its own converter in the Address and UserAuth namespaces. The
' application option and the monochrome flag are passed down to the authentication converters.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V53toV60
    Public Class CConvertDevice

        Public Shared Function DeviceToV60(ByVal _Device As DataObjectV53.CDevice) As DataObjectV60.CDevice
            Dim _DeviceV60 As New DataObjectV60.CDevice

            With _DeviceV60

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return _DeviceV60
        End Function

        Public Shared Function DataDataToV60(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
            Dim _DeviceDataV60 As New DataObjectV60.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always
            ' carries an Address; each of its collections is converted only when present in the
            ' source.
            _DeviceDataV60.Address = New DataObjectV60.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV60.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV60.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV60.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it; otherwise it is left as the new
            ' CDeviceData provides it.
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV60.Authentication = New DataObjectV60.Device.CAuthentication

                '--CHG 2011/04/20 汎用フラグへ渡す
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect


                ' The bulk-conversion option arrives here as IsNeedTrack, which decides what a
                ' "UserSelect" track type becomes. Passing Nothing as dest makes ConvertItem
                ' create the V60 object. AuthSetting is read without a check, so it must not be
                ' Nothing.
                _DeviceDataV60.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDataV60.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV60.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV60
        End Function

    End Class

End Namespace
