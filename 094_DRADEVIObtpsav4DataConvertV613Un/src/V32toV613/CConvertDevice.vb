' Provides entry points that turn v3.2 device objects into their v6.13 counterparts. DevicetoV613
' copies the device identity fields into a new object. DataDatatoV613 assembles the device data by
' delegating address entries to CAbbr and authentication parts to CAuthSetting, CUser and CTrack.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV613.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV613.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV613.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V32toV613.Common

Namespace V32toV613

    Public Class CConvertDevice

        Public Shared Function DevicetoV613(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV613.CDevice
            Dim _V40DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
            _V40DeviceData.FWVersion = _Device.FWVersion
            _V40DeviceData.HostAddress = _Device.HostAddress
            _V40DeviceData.MacAddress = _Device.MacAddress
            _V40DeviceData.ModelName = _Device.ModelName
            _V40DeviceData.SysName = _Device.SysName
            _V40DeviceData.SysObjectId = _Device.SysObjectId
            Return _V40DeviceData
        End Function

        Public Shared Function DataDatatoV613(ByVal source As v3.DataObjectV32.Device.CDeviceData, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV613.Device.CDeviceData
            Dim _V40DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
            ' Address is always created, even when the source has none, so callers always get a
            ' non-null Address. Its AbbrCollection is set only when the source provides both an
            ' address and a collection.
            _V40DeviceData.Address = New v4.DataObjectV613.Device.CAddress
            '移送元が未設定の場合はメモリ確保しない
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                _V40DeviceData.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' Authentication is created only when the source has it; otherwise it is not assigned
            ' here.
            If Not source.Authentication Is Nothing Then
                ' ユーザー認証
                _V40DeviceData.Authentication = New v4.DataObjectV613.Device.CAuthentication
                _V40DeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' ユーザーコレクション
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user conversion receives the application options; the other
                    ' converters take the source data alone.
                    _V40DeviceData.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' トラックコレクション
                If Not source.Authentication.TrackCollection Is Nothing Then
                    _V40DeviceData.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If
            Return _V40DeviceData
        End Function

    End Class

End Namespace
