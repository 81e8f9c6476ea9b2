' Converts a V4.21 device record and its data into V69 form. DevicetoV69 copies the identifying
' fields of the device itself. DataDatatoV69 builds the device data by delegating the address-book
' and user-authentication parts to the per-area converters and storing what they return. The two
' functions share no state and can be called in any order.
Option Strict On

Imports CommonCSVDataV42MG = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DeviceCSVDataV69MG = DRADEVIO.bt.psa.v4.DataObjectV69
Imports PluginV2 = DRADEVIO.bt.psa.v2.Plugin

Namespace V421toV69
    Public Class CConvertDevice


        Public Shared Function DevicetoV69(ByVal _Device As CommonCSVDataV42MG.CDevice) As DeviceCSVDataV69MG.CDevice
            Dim _DeviceNew As New DeviceCSVDataV69MG.CDevice

            ' Six identity values are copied straight across, and every other property of the new
            ' device keeps its constructor value.
            _DeviceNew.FWVersion = _Device.FWVersion
            _DeviceNew.HostAddress = _Device.HostAddress
            _DeviceNew.MacAddress = _Device.MacAddress
            _DeviceNew.ModelName = _Device.ModelName
            _DeviceNew.SysName = _Device.SysName
            _DeviceNew.SysObjectId = _Device.SysObjectId

            Return _DeviceNew
        End Function


        ''' <summary>
        ''' DeviceDataの変換処理
        ''' </summary>
        ''' <param name="_DeviceData">変換前デバイスのデータ</param>
        ''' <param name="IsMonochrome">モノクロモデルか</param>
        ''' <returns>変換後のデバイスデータ</returns>
        Public Shared Function DataDatatoV69(ByVal _DeviceData As CommonCSVDataV42MG.Device.CDeviceData _
                                         , ByVal oAppOption As PluginV2.InterfaceDefine.AppOption.CAppOption _
                                         , ByVal IsMonochrome As Boolean) As DeviceCSVDataV69MG.Device.CDeviceData
            '変換後のデータ初期化
            Dim _DeviceDataNew As New DeviceCSVDataV69MG.Device.CDeviceData()
            '変換元⇒変換先へ
            ' アドレスブック
            _DeviceDataNew.Address = New DeviceCSVDataV69MG.Device.CAddress()
            '個別アドレス帳
            If Not _DeviceData.Address Is Nothing Then
                ' The V69 Address is created even when the source has none, so the result always
                ' carries an Address. Each collection inside it is converted only when its source
                ' collection is not Nothing, and otherwise keeps the new object's default.
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataNew.Address.AbbrCollection = DataConvertV69.UnityToUnity.V421toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループアドレス帳
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataNew.Address.GroupAbbrCollection = DataConvertV69.UnityToUnity.V421toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataNew.Address.ProgramKeyCollection = DataConvertV69.UnityToUnity.V421toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            'ユーザー認証
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one. Passing
                ' Nothing as dest to CAuthSetting.ConvertItem makes it build a fresh AuthSetting.
                _DeviceDataNew.Authentication = New DeviceCSVDataV69MG.Device.CAuthentication()
                ' ユーザ認証で使用する項目
                _DeviceDataNew.Authentication.AuthSetting = DataConvertV69.UnityToUnity.V421toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ' ユーザリスト
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The application options are passed only to the user conversion.
                    _DeviceDataNew.Authentication.UserCollection = DataConvertV69.UnityToUnity.V421toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                ' トラック
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' The monochrome flag is used only by the track conversion.
                    _DeviceDataNew.Authentication.TrackCollection = DataConvertV69.UnityToUnity.V421toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            ' The result is always a new object, and the source data is only read.
            Return _DeviceDataNew

        End Function
    End Class
End Namespace
