' Converts device data from the V322 data model to the V53 model. DevicetoV53 builds a new V53
' device from the source's identity fields. DataDatatoV53 builds a V53 device-data object and
' passes its address and authentication parts to the per-area converters, one of which is
' CAuthSetting.ConvertItem. The source is only read.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DeviceV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V322toV53
    Public Class CConvertDevice

        'クラス変換（デバイス管理）
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
            ' Only the six properties below are copied; every other property of the new device
            ' keeps its constructor value.
            Dim dataDevice As New DataObjectV53.CDevice

            dataDevice.FWVersion = _Device.FWVersion
            dataDevice.HostAddress = _Device.HostAddress
            dataDevice.MacAddress = _Device.MacAddress
            dataDevice.ModelName = _Device.ModelName
            dataDevice.SysName = _Device.SysName
            dataDevice.SysObjectId = _Device.SysObjectId

            Return dataDevice

        End Function

        'コンバート（データデバイス）
        Public Shared Function DataDatatoV53(ByVal source As Device.CDeviceData _
                                           , ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           , ByVal IsMonochrome As Boolean) As DeviceV53.CDeviceData

            Dim dest As New DeviceV53.CDeviceData

            ' Address is created even when the source has none, so callers always get a
            ' non-Nothing Address, and its AbbrCollection is set only when the source has one.
            dest.Address = New DeviceV53.CAddress
            If source.Address IsNot Nothing Then
                If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                    dest.Address.AbbrCollection = DataConvertV612.UnityToUnity.V322toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Unlike Address, Authentication stays Nothing when the source has none. The app
            ' option goes only to the user converter and the monochrome flag only to the track
            ' converter.
            If (source.Authentication IsNot Nothing) Then
                dest.Authentication = New DeviceV53.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem create a new V53 auth
                ' setting.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = DataConvertV612.UnityToUnity.V322toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = DataConvertV612.UnityToUnity.V322toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return dest
        End Function
    End Class
End Namespace
