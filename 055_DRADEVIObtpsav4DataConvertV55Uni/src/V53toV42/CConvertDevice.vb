' Turns a V53 device and its data into their V42 counterparts. DeviceToV42 copies only the
' identifying fields. DataDataToV42 builds the address and authentication sections by passing each
' collection to the matching Address or UserAuth converter, and it skips any collection the source
' lacks. The application options pass through to the authentication converters, where they decide
' how user-selected tracking and users are mapped.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV55


Namespace V53toV42

    Public Class CConvertDevice
        Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            Dim device As New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            ' Only these six identity fields are carried over. Every other V42 device member keeps
            ' the value its constructor gives it.
            device.FWVersion = _Device.FWVersion
            device.HostAddress = _Device.HostAddress
            device.MacAddress = _Device.MacAddress
            device.ModelName = _Device.ModelName
            device.SysName = _Device.SysName
            device.SysObjectId = _Device.SysObjectId
            Return device
        End Function
        Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, _
                                                      ByVal _AppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            Dim deviceData As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            ' The Address container is created even when the source has no address, so the result
            ' always has one. Each sub-collection is converted only when the source has it;
            ' otherwise it stays as the new CAddress holds it.
            deviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    deviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    deviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert( _
                                                                                    _DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    deviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert( _
                                                                            _DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication is created only when the source has one. AuthSetting
            ' itself is converted without a null check, and Nothing is passed as the target, so
            ' CAuthSetting.ConvertItem builds a fresh object.
            If _DeviceData.Authentication IsNot Nothing Then
                deviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAuthentication
                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. There, a V53 track
                ' type of "UserSelect" becomes "OnWithUserAuthentication" when the option is True
                ' and "None" when it is False.
                Dim IsAuhTrackUseAble As Boolean = _AppOption.BulkFunctionConvertUserSelect
                deviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsAuhTrackUseAble)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    deviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                                        _DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    deviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection( _
                                        _DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return deviceData
        End Function

    End Class

End Namespace
