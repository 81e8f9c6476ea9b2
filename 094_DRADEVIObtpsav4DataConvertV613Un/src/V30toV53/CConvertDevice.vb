' Maps v3 device records to v5.3 device records. DevicetoV53 copies the device's identifying
' fields, and DataDatatoV53 rebuilds the address book and user-authentication data by handing each
' part to the V30toV53 Address and UserAuth converters. Sections missing in the source are skipped
' rather than converted.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Common

Namespace V30toV53
    ''' <summary>
    ''' 機器情報変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' 機器情報変換メソッド
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換後結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            ' Only these six properties are carried over; every other property of the new CDevice
            ' keeps whatever its constructor set.
            Dim toDevice As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

            toDevice.FWVersion = _Device.FWVersion
            toDevice.HostAddress = _Device.HostAddress
            toDevice.MacAddress = _Device.MacAddress
            toDevice.ModelName = _Device.ModelName
            toDevice.SysName = _Device.SysName
            toDevice.SysObjectId = _Device.SysObjectId

            Return toDevice

        End Function


        ''' <summary>
        ''' 機器情報・オプション設定情報変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            Dim toDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            'アドレス帳
            toDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress
            ' The Address container is always created, so the result has a non-Nothing Address
            ' even when the source has none. Its AbbrCollection is set only when the source
            ' collection exists, because CAbbr.CreateCollection cannot iterate Nothing.
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    toDeviceData.Address.AbbrCollection = V30toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            'ユーザー認証
            If source.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so
                ' otherwise it stays Nothing. AuthSetting is converted unconditionally using
                ' IsMonochrome. The user and track collections are each converted only when
                ' present, and the user conversion also takes oAppOption.
                toDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication
                toDeviceData.Authentication.AuthSetting = V30toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                If source.Authentication.UserCollection IsNot Nothing Then
                    toDeviceData.Authentication.UserCollection = V30toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    toDeviceData.Authentication.TrackCollection = V30toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return toDeviceData
        End Function
    End Class
End Namespace
