' Builds V55 device objects from V64 ones. DeviceToV55 copies the device identity fields.
' DataDataToV55 assembles the device data by handing each address-book and user-authentication
' part to its own converter class, skipping any source part that is Nothing. It passes the
' application options and the monochrome flag to the converters that take them.
Namespace V64toV55
    Public Class CConvertDevice

        ''' <param name="_Device">機器データ</param>
        ''' <returns>機器データ</returns>
        Public Shared Function DeviceToV55(ByVal _Device As DataObjectV64.CDevice) As DataObjectV55.CDevice
            ' Only these six identity fields are carried over; every other member of the new V55
            ' device keeps whatever its constructor sets.
            Dim DeviceV55 As New DataObjectV55.CDevice()

            DeviceV55.FWVersion = _Device.FWVersion
            DeviceV55.HostAddress = _Device.HostAddress
            DeviceV55.MacAddress = _Device.MacAddress
            DeviceV55.ModelName = _Device.ModelName
            DeviceV55.SysName = _Device.SysName
            DeviceV55.SysObjectId = _Device.SysObjectId

            Return DeviceV55
        End Function

        ''' <param name="_DeviceData">機器データ</param>
        ''' <returns>機器データ</returns>
        ''' <remarks>Private→Publicへ変更</remarks>
        Public Shared Function DataDataToV55(ByVal _DeviceData As DataObjectV64.Device.CDeviceData _
                                             , ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
            'Device Data
            Dim DeviceDataV55 As New DataObjectV55.Device.CDeviceData()

            'アドレス帳
            DeviceDataV55.Address = New DataObjectV55.Device.CAddress()
            ' The V55 address book object is created even when the source has none, so the result
            ' always has a non-Nothing Address; each of its three collections is converted only
            ' when the matching source collection exists.
            If _DeviceData.Address IsNot Nothing Then
                'アドレス帳メンバー
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceDataV55.Address.AbbrCollection = DataConvertV64.UnityToUnity.V64toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'グループアドレス帳メンバー
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceDataV55.Address.GroupAbbrCollection = DataConvertV64.UnityToUnity.V64toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'プログラムキー
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceDataV55.Address.ProgramKeyCollection = DataConvertV64.UnityToUnity.V64toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'ユーザー認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, the Authentication object is built only when the source has one;
                ' otherwise this method leaves it unassigned. BulkFunctionConvertUserSelect is
                ' read once here and passed to the auth-setting converter as its third argument.
                DeviceDataV55.Authentication = New DataObjectV55.Device.CAuthentication()

                'ユーザー登録コンバート設定
                Dim bIsConvert As Boolean = _AppOption.BulkFunctionConvertUserSelect()

                'ユーザー認証設定
                DeviceDataV55.Authentication.AuthSetting = DataConvertV64.UnityToUnity.V64toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsConvert)

                'ユーザーメンバー
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceDataV55.Authentication.UserCollection = DataConvertV64.UnityToUnity.V64toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'トラックメンバー
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' The track converter alone also takes IsMonochrome, alongside the same
                    ' application options given to the user converter.
                    DeviceDataV55.Authentication.TrackCollection = DataConvertV64.UnityToUnity.V64toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return DeviceDataV55
        End Function
    End Class
End Namespace
