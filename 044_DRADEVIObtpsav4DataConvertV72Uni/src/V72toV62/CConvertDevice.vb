' Converts a V72 device identity record and the V72 bulk-setting data, made of the address book
' and authentication settings, into V62 objects. Each collection is passed to the matching
' V72toV62 converter class.
Namespace V72toV62
    Public Class CConvertDevice

#Region "DevicetoV62(機器情報　UnitToUnity用)"
        ''' <summary>
        ''' Copies the six identity fields into a new V62 device, and every other V62 member keeps
        ''' its default.
        ''' </summary>
        Public Shared Function DevicetoV62(_Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
            Dim _retDevice As New DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
            With _retDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _retDevice

        End Function
#End Region

#Region "DataDatatoV62(一括設定値　UnitToUnity用)"
        ''' <summary>
        ''' The V62 Address container is always created, even when the V72 data has no address book,
        ''' so the result never has a Nothing Address. Each collection inside it is set only when
        ''' its V72 counterpart is not Nothing and otherwise keeps the default of the new CAddress.
        ''' </summary>
        Public Shared Function DataDatatoV62(_DeviceData As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData
            Dim _objDevData As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData

            '■アドレス帳チェック／アドレス帳(アドレス帳)を設定する
            _objDevData.Address = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                'アドレス帳
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _objDevData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _objDevData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _objDevData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '■認証設定
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the V72 data has it, and otherwise keeps the
                ' default of the new V62 CDeviceData.
                _objDevData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAuthentication

                '一括用のNo使用ユーザー項目反映フラグのチェック
                Dim _BulkUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' The bulk user-select option becomes IsNeedTrack, which decides how a
                ' "UserSelect" track type is resolved. Passing Nothing as dest makes ConvertItem
                ' create the AuthSetting. AuthSetting is read unconditionally, so it must be
                ' present whenever Authentication is.
                _objDevData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _BulkUserSelect)

                '認証設定をもとに整合性を取り、「使用する」場合には一括設定の項目一覧から値を反映する。
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _objDevData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                '認証設定をもとに整合性を取り、「使用する」場合には一括設定の項目一覧から値を反映する。
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Only the track collection receives IsMonochrome, while the user collection
                    ' gets the app options alone.
                    _objDevData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)

                End If
            End If

            Return _objDevData

        End Function
#End Region

    End Class
End Namespace
