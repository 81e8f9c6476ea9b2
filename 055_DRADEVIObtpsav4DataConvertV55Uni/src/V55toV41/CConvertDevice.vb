' Builds V41 device objects from V55 ones. DeviceToV41 copies only the identifying fields of a
' device. DataDataToV41 assembles the address book and authentication data by calling the per-part
' converters in the Address and UserAuth namespaces. It passes the application options down, so
' the user conversion and the track type follow the user's choices.
Imports DRADEVIO.bt.psa.v4

Namespace V55toV41
Public Class CConvertDevice
    Public Shared Function DeviceToV41(ByVal _Device As DataObjectV55.CDevice) As DataObjectV41.CDevice

        ' Only these six identification fields are carried over; the rest of the new V41 device is
        ' left as its constructor sets it.
        Dim _DeviceV41 As New DataObjectV41.CDevice
        '40用の統一デバイスを作成
        'デバイス情報を格納
        _DeviceV41.FWVersion = _Device.FWVersion            'ファームウェアバージョン
        _DeviceV41.HostAddress = _Device.HostAddress        'IPアドレス
        _DeviceV41.MacAddress = _Device.MacAddress          'MACアドレス
        _DeviceV41.ModelName = _Device.ModelName            'モデル名
        _DeviceV41.SysName = _Device.SysName                'ネットワーク上の名前
        _DeviceV41.SysObjectId = _Device.SysObjectId        'OID

        Return _DeviceV41

    End Function

    Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.CDeviceData
        '統一データ作成
        Dim _DeviceDataV41 As New DataObjectV41.Device.CDeviceData

        '40用の統一デバイス内にある'統一本体情報を作成するアドレス帳・ユーザー認証を作成"
        _DeviceDataV41.Address = New DataObjectV41.Device.CAddress

        ' Address is set on the result even when the source has none, so callers always get an
        ' Address. Each sub-collection is converted only when the source one is not Nothing.
        If Not _DeviceData.Address Is Nothing Then

            '短縮宛先
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceDataV41.Address.AbbrCollection = DataConvertV55.UnityToUnity.V55toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループ短縮宛先
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _DeviceDataV41.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V55toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'プログラムキー
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceDataV41.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V55toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        'ログインユーザー認証
        If Not _DeviceData.Authentication Is Nothing Then

            ' Authentication is created only when the source has it. AuthSetting is then converted
            ' unconditionally, so the source AuthSetting must be present.
            _DeviceDataV41.Authentication = New DataObjectV41.Device.CAuthentication

            'track用判定を取得
            Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            _DeviceDataV41.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V55toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)


            'ユーザー情報
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                '変換スイッチによる処理
                _DeviceDataV41.Authentication.UserCollection = DataConvertV55.UnityToUnity.V55toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            'track情報
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _DeviceDataV41.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V55toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return _DeviceDataV41

    End Function


End Class
End Namespace
