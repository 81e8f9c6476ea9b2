' Converts device data from the V31 object model to the V34 one. One function copies a device's
' basic identity fields. The other rebuilds the nested device data by passing its address and
' authentication parts to the per-type converters in the V31toV34 namespaces. Both create fresh
' V34 objects and read the V31 input without checking it for Nothing, so a null argument raises
' NullReferenceException.
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V31toV34

    ''' <summary>
    ''' デバイス情報のデータ変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報の変換
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) _
            As DataObjectV34.CDevice

            ' Despite its name, this variable holds the object that the function returns as the
            ' V34 device.
            Dim objV3CDevice As New CDevice

            With objV3CDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objV3CDevice

        End Function

        Public Shared Function DataDataToV34(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
            Dim objV34DeviceData As New DataObjectV34.Device.CDeviceData
            With objV34DeviceData
                ' An empty V34 address is always created, so callers get a non-null Address even
                ' when the source has none. Abbreviations are copied only when both the source
                ' address and its collection exist.
                .Address = New Device.CAddress
                If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                If source.Authentication IsNot Nothing Then
                    .Authentication = New Device.CAuthentication
                    ' Passing Nothing as the destination makes ConvertItem build a new V34 auth
                    ' setting instead of filling an existing one.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    If source.Authentication.UserCollection IsNot Nothing Then
                        .Authentication.UserCollection = DataConvertV34.UnityToUnity.V31toV34.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                    End If
                    '20130312 DM対応 格納先にSmartBoxがはいっているので追加
                    If source.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = DataConvertV34.UnityToUnity.V31toV34.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If

                End If

            End With

            Return objV34DeviceData
        End Function

    End Class

End Namespace
