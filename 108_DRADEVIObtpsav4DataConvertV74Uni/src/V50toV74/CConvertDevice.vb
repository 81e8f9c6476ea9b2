' Builds V74 device objects from V50 ones. DevicetoV74 copies the device identity fields into a
' new object. DataDatatoV74 assembles the device's internal data by delegating each address-book
' and user-authentication collection to its own converter. It forwards the application options and
' the monochrome flag to the converters that take them.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV74
    '
    ' * @brief デバイス変換クラス
    ' * @note
    '
    Public Class CConvertDevice
        ''
        ' * @brief デバイス変換
        ' * @note
        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV50.CDevice) As DataObjectV74.CDevice
            ' Always returns a new instance. The six identity and network fields are copied
            ' unchanged, and the source is not modified.
            Dim _RetDevice = New DataObjectV74.CDevice
            With _Device
                _RetDevice.FWVersion = .FWVersion
                _RetDevice.HostAddress = .HostAddress
                _RetDevice.MacAddress = .MacAddress
                _RetDevice.ModelName = .ModelName
                _RetDevice.SysName = .SysName
                _RetDevice.SysObjectId = .SysObjectId
            End With

            Return _RetDevice
        End Function
        ''
        ' * @brief デバイスInternalデータの変換 
        ' * @note 
        Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData
            Dim _RetDeviceData = New DataObjectV74.Device.CDeviceData

            ' 住所録
            _RetDeviceData.Address = New DataObjectV74.Device.CAddress


            ' The result always gets an Address object, even when the source has none. Each of the
            ' three collections is converted only when the source collection is non-null;
            ' otherwise the new Address keeps its constructor defaults.
            If Not _DeviceData.Address Is Nothing Then
                ' 個別ワンタッチ有
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then _RetDeviceData.Address.AbbrCollection = DataConvertV74.UnityToUnity.V50toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                ' グループワンタッチ
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _RetDeviceData.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V50toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                ' プログラム
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _RetDeviceData.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V50toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            ' ユーザ認証
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has it, so a
                ' source without one leaves the result's Authentication as the constructor set it.
                ' AuthSetting is converted whenever Authentication exists. Nothing is passed as
                ' dest, so the converter always builds a fresh object and its return value is
                ' used. User conversion receives both oAppOption and IsMonochrome, while track
                ' conversion receives only IsMonochrome.
                _RetDeviceData.Authentication = New DataObjectV74.Device.CAuthentication
                ' 認証の動作
                _RetDeviceData.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V50toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ' ユーザー
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then _RetDeviceData.Authentication.UserCollection = DataConvertV74.UnityToUnity.V50toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                ' トラック
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then _RetDeviceData.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V50toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If


            ' The caller receives a new object. Members not set above keep their constructor
            ' values.
            Return _RetDeviceData
        End Function

    End Class
End Namespace
