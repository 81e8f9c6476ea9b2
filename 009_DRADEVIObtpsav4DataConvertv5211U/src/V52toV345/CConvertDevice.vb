' Builds new V5211 device and device-detail objects from existing ones. DeviceToV52 copies six
' identity fields directly. DataDataToV52 hands each address-book and authentication section to
' its own converter and skips any source section that is Nothing. The application option decides
' how a user-selectable track type is resolved and is also passed to the user converter.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V52toV345
Public Class CConvertDevice
    ''' <summary>
    ''' コンバートインスタンスの作成
    ''' </summary>
    ''' <param name="_Device">コンバートデバイス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV52(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV5211.CDevice
        ' Only the six properties below are copied; every other property keeps whatever value a
        ' new CDevice starts with.
        Dim retDevice As DataObjectV5211.CDevice = New DataObjectV5211.CDevice
        retDevice.FWVersion = _Device.FWVersion
        retDevice.HostAddress = _Device.HostAddress
        retDevice.MacAddress = _Device.MacAddress
        retDevice.ModelName = _Device.ModelName
        retDevice.SysName = _Device.SysName
        retDevice.SysObjectId = _Device.SysObjectId
        Return retDevice
    End Function

    ''' <summary>
    ''' デバイス詳細情報コンバート
    ''' </summary>
    ''' <param name="_DeviceData">デバイス詳細情報</param>
    ''' <param name="_AppOption">アプリケーション設定情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV5211.Device.CDeviceData
        Dim retDeviceData As DataObjectV5211.Device.CDeviceData = New DataObjectV5211.Device.CDeviceData
        'アドレス帳
        retDeviceData.Address = New DataObjectV5211.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                'アドレス帳ー短縮宛先
                retDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                'アドレス帳ーグループ短縮宛先
                retDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                'アドレス帳ープログラムキー
                retDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '認証関連
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike the address book, Authentication is set only when the source has one.
            ' AuthSetting is then read without a Nothing check, while the user and track
            ' collections are checked first.
            retDeviceData.Authentication = New DataObjectV5211.Device.CAuthentication
            ' Passed to CAuthSetting.ConvertItem together with a Nothing destination, so that
            ' method creates the object. With True, a "UserSelect" track type becomes
            ' "OnWithUserAuthentication"; with False it becomes "None".
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            'グローバルユーザー認証設定
            retDeviceData.Authentication.AuthSetting = _
                UserAuth.CAuthSetting.ConvertItem( _
                    _DeviceData.Authentication.AuthSetting, _
                    Nothing, IsNeedTrack)
            '認証ユーザー情報
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The user converter receives the whole application option rather than only the
                ' track flag.
                retDeviceData.Authentication.UserCollection = _
                    UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            '認証トラック情報
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                retDeviceData.Authentication.TrackCollection = _
                    UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return retDeviceData
    End Function

End Class
End Namespace
