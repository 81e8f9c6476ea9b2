' Builds V54 device objects from their V55 counterparts. DeviceToV54 copies the device's
' identifying fields. DataDataToV54 assembles the device data by handing the address book and user
' authentication to per-area converters. Along the way, it passes the application options and the
' monochrome flag to the converters that take them.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V55toV54
Public Class CConvertDevice
    ''' <summary>
    ''' UnityV54データオブジェクト
    ''' </summary>
    ''' <param name="_Device">UnityV55データオブジェクト</param>
    ''' <returns>UnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV54(ByVal _Device As DataObjectV55.CDevice) As DataObjectV54.CDevice
        ' Only these six identity fields are copied; any other member of the V54 device keeps the
        ' value a new object starts with.
        Dim oDeviceV54 As New DataObjectV54.CDevice
        'CDeviceクラスのメンバーコピー
        With oDeviceV54
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return oDeviceV54
    End Function
    ''' <summary>
    ''' UnityV54データオブジェクト
    ''' </summary>
    ''' <param name="_DeviceData">UnityV55データオブジェクト</param>
    ''' <param name="_AppOption">アプリケーションオプションクラス</param>
    ''' <param name="IsMonochrome">制限区分が「モノクロのみ」のとき True</param>
    ''' <returns>UnityV54データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV54(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData

        Dim oDeviceDataV54 As New DataObjectV54.Device.CDeviceData

        'アドレス帳
        oDeviceDataV54.Address = New DataObjectV54.Device.CAddress
        ' The V54 Address above is created even when the V55 address book is Nothing, so the
        ' result always has one. Each of its three collections is converted only when present in
        ' the source and otherwise keeps the new object's default.
        If Not _DeviceData.Address Is Nothing Then
            '短縮先
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                oDeviceDataV54.Address.AbbrCollection = DataConvertV55.UnityToUnity.V55toV54.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループ
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                oDeviceDataV54.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V55toV54.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            '宛先キー
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                oDeviceDataV54.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V55toV54.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'ユーザー認証
        If Not _DeviceData.Authentication Is Nothing Then
            ' Unlike Address, Authentication is created only when the V55 data has one.
            oDeviceDataV54.Authentication = New DataObjectV54.Device.CAuthentication
            '「認証設定」のデータ変換
            Dim isBulkFuncConvUserSel As Boolean = _AppOption.BulkFunctionConvertUserSelect
            oDeviceDataV54.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V55toV54.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isBulkFuncConvUserSel)

            'ユーザー情報群
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                oDeviceDataV54.Authentication.UserCollection = DataConvertV55.UnityToUnity.V55toV54.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            '共有ビン情報群
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                ' IsMonochrome goes only to the shared-track conversion; the user conversion
                ' receives just the application options.
                oDeviceDataV54.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V55toV54.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If

        Return oDeviceDataV54
    End Function
End Class
End Namespace
