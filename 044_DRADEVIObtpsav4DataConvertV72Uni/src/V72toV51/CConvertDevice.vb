' Builds V51 device objects from V72 ones. DeviceToV51 copies a device's identifying properties
' into a new object. DataDataToV51 assembles device data by passing the address collections and
' the authentication parts to their own converters. The app option and the monochrome flag are
' only forwarded to the authentication converters. The option's BulkFunctionConvertUserSelect
' value also becomes the track flag for the auth setting converter.
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V72toV51
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six properties are carried over into a new V51 device. _Device must not be
        ''' Nothing, because its properties are read directly.
        ''' </summary>
        Public Overloads Shared Function DeviceToV51(ByVal _Device As DataObjectV72.CDevice) As DataObjectV51.CDevice
            Return New DataObjectV51.CDevice() With {.FWVersion = _Device.FWVersion, _
                                                     .HostAddress = _Device.HostAddress, _
                                                     .MacAddress = _Device.MacAddress, _
                                                     .ModelName = _Device.ModelName, _
                                                     .SysName = _Device.SysName, _
                                                     .SysObjectId = _Device.SysObjectId}
        End Function

        Public Overloads Shared Function DataDataToV51(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV51.Device.CDeviceData
            ' A new V51 data object is created on each call and returned at the end.
            Dim _DevicaeDataV51 As New DataObjectV51.Device.CDeviceData

            '------------------------------------------------------------------------------
            ' アドレス
            _DevicaeDataV51.Address = New DataObjectV51.Device.CAddress
            ' Address is created even when the source has none, so the result's Address is never
            ' Nothing. Each of the three collections is converted only when the source has it;
            ' otherwise it stays as the new CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DevicaeDataV51.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DevicaeDataV51.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DevicaeDataV51.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '------------------------------------------------------------------------------
            ' 認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one. Otherwise the result
                ' keeps whatever default CDeviceData gives it.
                _DevicaeDataV51.Authentication = New DataObjectV51.Device.CAuthentication

                ' This option decides how the auth setting converter treats a track mode the
                ' source has set to user selection.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the ByRef destination makes the converter create a new V51
                ' auth setting, which is then stored here. Unlike the two collections below, the
                ' auth setting is converted without a presence check.
                _DevicaeDataV51.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V72toV51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DevicaeDataV51.Authentication.UserCollection = DataConvertV72.UnityToUnity.V72toV51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' The monochrome flag is passed only to the track collection converter.
                    _DevicaeDataV51.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V72toV51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If
            '------------------------------------------------------------------------------

            Return _DevicaeDataV51
        End Function

    End Class

End Namespace
