' Builds V5.5 device objects from their V3.1 counterparts by copying fields and delegating nested
' parts to the per-feature converters in this namespace. DevicetoV55 copies a device's identity
' fields one to one. DataDatatoV55 assembles device data from the abbreviated-address collection
' and the authentication block, handing the setting, users and tracks to CAuthSetting, CUser and
' CTrack.
Namespace V31toV55
    Public Class CConvertDevice

        ''' <summary>
        ''' V3.1からV5.5への変換
        ''' 装置情報
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV55(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice

            ' Every property of the new object not assigned below keeps the value its constructor
            ' gives; _Device must not be Nothing, since each copy reads from it.
            Dim objDevice As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice

            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDevice

        End Function

#Region "メソッド：8.本体情報"

        ''' <summary>
        ''' V3.1からV5.5への大差なし機能
        ''' 本体情報取得処理
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV55(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData,
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData
            ' 変換先オブジェクト初期化
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData

            ' プロパティ設定
            '-----------------------------------------------------------------------------------------------------------------------
            ' 基本属性(CDevice)
            '-----------------------------------------------------------------------------------------------------------------------
            ' アドレス
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAddress
            ' 短縮宛先なしの場合はコレクション設定処理は実行しない
            If Not source.Address Is Nothing Then
                ' The destination Address is created above even when the source has none, so
                ' callers always get a non-null Address whose AbbrCollection is set only when the
                ' source carries one.
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = UnityToUnity.V31toV55.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            '-----------------------------------------------------------------------------------------------------------------------
            ' 認証(CAuthentication)
            '-----------------------------------------------------------------------------------------------------------------------
            ' 認証なしの場合は認証情報の参照処理自体行わない
            If Not source.Authentication Is Nothing Then
                ' Without a source Authentication block, dest.Authentication stays Nothing instead
                ' of being filled with empty objects as Address is. AuthSetting is converted with
                ' a Nothing destination, so CAuthSetting.ConvertItem allocates a fresh one. That
                ' method reads the source setting without a null check, so an Authentication block
                ' must carry an AuthSetting.
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.CAuthentication
                ' 認証設定
                dest.Authentication.AuthSetting = UnityToUnity.V31toV55.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' 認証ユーザー
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only here; the address, setting and track conversions do
                    ' not receive it.
                    dest.Authentication.UserCollection = UnityToUnity.V31toV55.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' 認証部課情報
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = UnityToUnity.V31toV55.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function

#End Region

    End Class
End Namespace
