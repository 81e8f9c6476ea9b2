' Builds V30 device objects from V53 ones. DeviceToV30 copies the six identity fields.
' DataDataToV30 assembles the address and authentication parts by handing each present
' sub-collection to the per-type V53-to-V30 converters. It passes the app option on to the setting
' and user steps.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV30
Public Class CConvertDevice
    ''' <summary>
    ''' Only these six fields are carried over; a Nothing _Device throws on the first read.
    ''' </summary>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        Dim _DeviceV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice()

        _DeviceV30.FWVersion = _Device.FWVersion
        _DeviceV30.HostAddress = _Device.HostAddress
        _DeviceV30.MacAddress = _Device.MacAddress
        _DeviceV30.ModelName = _Device.ModelName
        _DeviceV30.SysName = _Device.SysName
        _DeviceV30.SysObjectId = _Device.SysObjectId
        Return _DeviceV30
    End Function
    Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        Dim _DeviceDataV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()

        ' Any exception is passed on to the caller, so no partly filled V30 data is returned.
        Try

            ' Address is always created, even when the source has none, so callers always get an
            ' address part. Each sub-collection is converted only when present.
            _DeviceDataV30.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Abbreviations go through CreateCollection, the V31-routed path, not the
                    ' reflective Convert overload.
                    _DeviceDataV30.Address.AbbrCollection = V53toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV30.Address.GroupAbbrCollection = V53toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV30.Address.ProgramKeyCollection = V53toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' With no source authentication, the V30 Authentication is left as the new CDeviceData
            ' made it.
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV30.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication()

                ' A Nothing _AppOption throws here, and the exception is passed on to the caller.
                Dim _SelectUser As Boolean = _AppOption.BulkFunctionConvertUserSelect 'SmartOptionに一括機能のデータ変換ダイアログを表示するか否かの設定があるか

                ' AuthSetting is converted without a Nothing check, with Nothing as the
                ' destination and the user-select flag read above.
                _DeviceDataV30.Authentication.AuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _SelectUser)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDataV30.Authentication.UserCollection = V53toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV30.Authentication.TrackCollection = V53toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _DeviceDataV30
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function


End Class
End Namespace
