' Builds V7.4 device objects for the V6.1-to-V7.4 conversion. DevicetoV74 copies the device
' header, and DataDatatoV74 converts the address book and user authentication data. DataDatatoV74
' hands each collection to its converter class. It passes the application options and the
' monochrome flag down to the user converter, and the monochrome flag to the track converter.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V61toV74.Address

Namespace V61toV74
Public Class CConvertDevice
    ''' <summary>
    ''' デバイスヘッダー情報を変換する
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice
        ' A new instance is returned. Only the six header values below are carried over, and every
        ' other property keeps whatever the new object starts with.
        Dim _DestDevice As DataObjectV74.CDevice

        _DestDevice = New DataObjectV74.CDevice
        ' Common
        _DestDevice.FWVersion = _Device.FWVersion
        _DestDevice.HostAddress = _Device.HostAddress
        _DestDevice.MacAddress = _Device.MacAddress
        _DestDevice.ModelName = _Device.ModelName
        _DestDevice.SysName = _Device.SysName
        _DestDevice.SysObjectId = _Device.SysObjectId

        Return _DestDevice
    End Function

    ''' <summary>
    ''' データ情報を変換する
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV61.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

        Dim _DestDeviceData As New DataObjectV74.Device.CDeviceData

        ' アドレス帳情報
        _DestDeviceData.Address = New DataObjectV74.Device.CAddress
        ' Address is always created, so even when the source has no address data the result holds
        ' an empty CAddress. Each of the three collections is converted only when present in the
        ' source; otherwise it is left as the new CAddress holds it.
        If _DeviceData.Address IsNot Nothing Then
            ' PSAアドレス帳登録済み
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DestDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DestDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DestDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' ユーザー認証
        If _DeviceData.Authentication IsNot Nothing Then
            ' ユーザー認証情報がある場合
            _DestDeviceData.Authentication = New DataObjectV74.Device.CAuthentication

            ' UserSelect ユーザー選択を有効にするかどうか
            Dim bIsUserSelectEnable As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Trackを変換する際にUserSelect無視する
            _DestDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsUserSelectEnable)
            ' ユーザー情報
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The user conversion receives both the app options and IsMonochrome, whereas the
                ' track conversion below receives only IsMonochrome. The AuthSetting conversion
                ' above gets BulkFunctionConvertUserSelect as its IsNeedTrack argument, which
                ' decides how a UserSelect track type is rewritten.
                _DestDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            ' アカウントトラック情報
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DestDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        ' When the source has no Authentication, the result's Authentication is left as the new
        ' CDeviceData sets it.
        Return _DestDeviceData

    End Function

End Class
End Namespace
