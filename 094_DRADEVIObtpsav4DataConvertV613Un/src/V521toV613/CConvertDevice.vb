' Converts top-level V521 device objects into V613 ones. DevicetoV613 copies identity values into
' a new device object. DataDatatoV613 builds a new settings container and passes the address-book
' and authentication sections to converter classes in the Address and UserAuth namespaces,
' skipping source parts that are Nothing. The app options and monochrome flag are not used here;
' they are only forwarded to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V521toV613

    ''' <summary>
    ''' V521→V613コンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' Deviceの変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV613(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As CDevice

            ' Only firmware version, host and MAC address, model name, system name and system
            ' object id carry over; any other V613 property keeps whatever the constructor gives
            ' it.
            Dim _DeviceV613 As New CDevice With {.FWVersion = _Device.FWVersion,
                                                   .HostAddress = _Device.HostAddress,
                                                   .MacAddress = _Device.MacAddress,
                                                   .ModelName = _Device.ModelName,
                                                   .SysName = _Device.SysName,
                                                   .SysObjectId = _Device.SysObjectId}

            Return _DeviceV613

        End Function

        ''' <summary>
        ''' 機器設定containerクラスの変換（機種ごと）
        ''' </summary>
        ''' <param name="_DeviceData">機器設定データクラス</param>
        ''' <param name="_AppOption">オプション情報</param>
        ''' <param name="IsMonochrome">モノクロ機種フラグ</param>
        ''' <returns>機器設定データクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV613(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, _
                                              ByVal _AppOption As CAppOption,
                                               ByVal IsMonochrome As Boolean) As CDeviceData
            Dim _DeviceDataV613 As New CDeviceData


            '-------------------------------------------------------------------------------------
            '［アドレス・ショートカットキー情報］
            '-------------------------------------------------------------------------------------
            _DeviceDataV613.Address = New CAddress
            ' The destination Address is created before this check, so the result always has an
            ' Address even when the source has none. Each of its three collections is converted
            ' only when the source collection is non-null and is otherwise left as the new
            ' CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    'Abbr
                    _DeviceDataV613.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV613.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    'ProgramKey
                    _DeviceDataV613.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '-------------------------------------------------------------------------------------
            '［認証連携設定］
            '-------------------------------------------------------------------------------------
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has one, so otherwise the
                ' property is never assigned here. AuthSetting is then converted with a Nothing
                ' dest, giving a new object, and the source AuthSetting is read without a null
                ' check.
                _DeviceDataV613.Authentication = New CAuthentication

                '認証設定
                _DeviceDataV613.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'ユーザ認証登録情報
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users receive both the app options and the monochrome flag, whereas tracks
                    ' below receive only the monochrome flag.
                    _DeviceDataV613.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'トラック情報
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV613.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            '追加項目、削除項目は無し

            Return _DeviceDataV613

        End Function

    End Class

End Namespace
