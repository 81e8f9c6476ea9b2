' Converts the device record and its data from the V66 model to V50. DeviceToV50 copies
' identification fields, while DataDataToV50 assembles the address book and login data by handing
' each collection to the matching converter in Address and UserAuth. The application option object
' is read once to decide tracking and is also passed down to the user and track converters; the
' monochrome flag goes only to the track converter.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V66toV50
    ''' <summary>
    ''' Deviceと関連クラス変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' 装置情報
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As V66.CDevice) As V50.CDevice
            ' Only these six identification fields are carried over into a new object; the input
            ' is not modified.
            Dim _DeviceV50 As New V50.CDevice

            _DeviceV50.FWVersion = _Device.FWVersion
            _DeviceV50.HostAddress = _Device.HostAddress
            _DeviceV50.MacAddress = _Device.MacAddress
            _DeviceV50.ModelName = _Device.ModelName
            _DeviceV50.SysName = _Device.SysName
            _DeviceV50.SysObjectId = _Device.SysObjectId

            Return _DeviceV50
        End Function

        '修正63 redmine #5581
        ''' <summary>
        ''' Device
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal _DeviceData As V66.Device.CDeviceData, ByVal _AppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V50.Device.CDeviceData
            Dim _DeviceDataV50 As New V50.Device.CDeviceData
            '修正63 redmine #５５４３
            'アドレス帳
            _DeviceDataV50.Address = New V50.Device.CAddress
            ' The V50 address book always exists in the result even when the source has none; each
            ' sub-collection is converted only when present and otherwise keeps whatever the new
            ' CAddress starts with.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV50.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV50.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV50.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '修正63 redmine #５５４３
            'ログイン情報
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it, so without source login
                ' data the result's Authentication stays as the new CDeviceData left it.
                _DeviceDataV50.Authentication = New V50.Device.CAuthentication
                ' Computed before the auth settings are converted because it decides how a V66
                ' track type of UserSelect is mapped in CAuthSetting.ConvertItem; _AppOption must
                ' not be Nothing here.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect()
                ' Passing Nothing as dest makes the converter build a fresh V50 auth setting.
                _DeviceDataV50.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                'ユーザ情報
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDataV50.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'ユーザトラック情報
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV50.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return _DeviceDataV50
        End Function
    End Class
End Namespace
