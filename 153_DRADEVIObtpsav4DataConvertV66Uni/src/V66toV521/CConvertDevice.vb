' Builds V521 device objects from V66 ones. DeviceToV521 copies the device identity fields.
' DataDataToV521 builds the device data, converting the address book section by section through
' the Address converters and authentication through the UserAuth converters. The app option and
' the monochrome flag are passed down to the user and track conversions.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV521.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV521.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Namespace V66toV521
    Public Class CConvertDevice
        Public Shared Function DeviceToV521(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As CDevice
            ' Only the six identity properties below are carried over; any other property of the
            ' new V521 device keeps whatever the new object starts with.
            Dim result As New CDevice
            result.FWVersion = _Device.FWVersion
            result.HostAddress = _Device.HostAddress
            result.MacAddress = _Device.MacAddress
            result.ModelName = _Device.ModelName
            result.SysName = _Device.SysName
            result.SysObjectId = _Device.SysObjectId

            Return result
        End Function

        Public Shared Function DataDataToV521(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData
            Dim result As New CDeviceData

            '--------------------------------------------------
            '  アドレス :タスク変換処理なし
            '--------------------------------------------------
            '本体デバイスの構成情報（アドレス帳情報）
            result.Address = New CAddress
            ' result.Address is always created, even when the source has no address book, so
            ' callers get an empty CAddress rather than Nothing. Each collection is converted only
            ' when its source collection exists.
            If (Not (_DeviceData.Address Is Nothing)) Then

                'アドレス帳情報 - Abbrコレクション
                If (Not (_DeviceData.Address.AbbrCollection Is Nothing)) Then
                    result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'アドレス帳情報 - Groupコレクション
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                'アドレス帳情報 - PublicJobコレクション
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

            End If


            '--------------------------------------------------
            '  認証 :タスク有り
            '--------------------------------------------------
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is set only when the source has it; otherwise it stays unset on
                ' the result.
                result.Authentication = New CAuthentication

                Dim sourceAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting = _DeviceData.Authentication.AuthSetting
                ' Passing Nothing as dest makes ConvertItem build a new V521 auth setting. The
                ' source AuthSetting is read without a null check, so it must be present whenever
                ' Authentication is.
                result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(sourceAuthSetting, Nothing)

                ' 認証ユーザーリスト
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If


                ' 不正終了トラック
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    ' Only the track conversion receives IsMonochrome; the user conversion gets
                    ' the app option alone.
                    result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return result
        End Function
    End Class
End Namespace
