' Provides the entry points for turning v3.2 device data into v7.1 device data. DevicetoV71 copies
' the device identity fields into a new CDevice. DataDatatoV71 builds the settings data by handing
' the address and authentication parts to their per-area converters, guarding each part against
' Nothing first.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common


Namespace V32toV71
    Public Class CConvertDevice

        ''' <summary>
        ''' データ変換処理を行います。
        ''' </summary>
        Public Shared Function DevicetoV71(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV71.CDevice
            ' Only these six identity values are carried over; every other property of the new
            ' CDevice keeps its default.
            Return New v4.DataObjectV71.CDevice With {.FWVersion = _Device.FWVersion,
                                                      .HostAddress = _Device.HostAddress,
                                                      .MacAddress = _Device.MacAddress,
                                                      .ModelName = _Device.ModelName,
                                                      .SysName = _Device.SysName,
                                                      .SysObjectId = _Device.SysObjectId}

        End Function

        ''' <summary>
        ''' 旧データ(機器設定項目DB)のデータから新データ)のデータに変換する関数です。
        ''' </summary>
        ''' <param name="source">旧データのデータモデルクラス</param>
        ''' <returns>新データ</returns>
        Public Shared Function DataDatatoV71(ByVal source As v3.DataObjectV32.Device.CDeviceData, _
                                             ByVal oAppOption As CAppOption) As v4.DataObjectV71.Device.CDeviceData
            Dim dest As New v4.DataObjectV71.Device.CDeviceData

            'Address
            dest.Address = New v4.DataObjectV71.Device.CAddress
            ' dest.Address is created even when the source has no address data, so callers always
            ' receive a non-Nothing Address. Only a present AbbrCollection is converted, through
            ' CAbbr.CreateCollection, which drops entries with send modes 4, 11 or 12.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = v4.DataConvertV71.UnityToUnity.V32toV71.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            '認証設定
            If Not source.Authentication Is Nothing Then
                ' Authentication is created only when the source has it, so unlike Address,
                ' dest.Authentication stays Nothing otherwise.
                dest.Authentication = New v4.DataObjectV71.Device.CAuthentication
                ' Passing Nothing makes the converter build a new AuthSetting; the user conversion
                ' is the one step that also receives oAppOption.
                dest.Authentication.AuthSetting = v4.DataConvertV71.UnityToUnity.V32toV71.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = v4.DataConvertV71.UnityToUnity.V32toV71.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertV71.UnityToUnity.V32toV71.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            ' Only Address and Authentication are filled here; the rest of dest stays as
            ' constructed.
            Return dest
        End Function

    End Class
End Namespace
