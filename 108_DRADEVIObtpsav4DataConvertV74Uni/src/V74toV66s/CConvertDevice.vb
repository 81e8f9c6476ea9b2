' Builds V66s device objects from V74 ones. DevicetoV66s copies the device identity fields.
' DataDatatoV66s assembles new device data by handing the address book and authentication parts to
' the per-area converters, and it passes on the app options and the monochrome flag those
' converters need.
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV66s
Public Class CConvertDevice

    ''' <summary>
    ''' Only these six identity fields are copied; every other field of the new object keeps its
    ''' default.
    ''' </summary>
    Public Shared Function DevicetoV66s(ByVal _Device As DataObjectV74.CDevice) As DataObjectV66s.CDevice
        Dim V4_6 As New DataObjectV66s.CDevice

        V4_6.FWVersion = _Device.FWVersion
        V4_6.HostAddress = _Device.HostAddress
        V4_6.MacAddress = _Device.MacAddress
        V4_6.ModelName = _Device.ModelName
        V4_6.SysName = _Device.SysName
        V4_6.SysObjectId = _Device.SysObjectId

        Return V4_6
    End Function

    '*************************
    'DeviceDataの変換
    '**************************
    Public Shared Function DataDatatoV66s(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                                       ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                      ByVal IsMonochrome As Boolean) _
                        As DataObjectV66s.Device.CDeviceData

        Dim V4_6 As New DataObjectV66s.Device.CDeviceData

        'アドレス帳変換
        V4_6.Address = New DataObjectV66s.Device.CAddress
        ' The address object is created even when the source has none, so the result always
        ' carries one. Each sub-collection is converted only when present; otherwise it stays as
        ' the new CAddress holds it.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                V4_6.Address.AbbrCollection = V74toV66s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                V4_6.Address.GroupAbbrCollection = V74toV66s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                V4_6.Address.ProgramKeyCollection = V74toV66s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'ユーザー認証情報の変換
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication stays Nothing on the result when the source has no
            ' authentication data.
            V4_6.Authentication = New DataObjectV66s.Device.CAuthentication
            ' This option decides how a TrackType of UserSelect is rewritten: True gives
            ' OnWithUserAuthentication and False gives None.
            Dim IsneedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            '設定
            V4_6.Authentication.AuthSetting = V74toV66s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                         Nothing, _
                                                                                         IsneedTrack)

            'ユーザー認証情報変換
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                V4_6.Authentication.UserCollection = V74toV66s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'トラック認証情報
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' The monochrome flag reaches only the track conversion.
                V4_6.Authentication.TrackCollection = V74toV66s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If
        'V4_6へのコンバート
        Return V4_6
    End Function


End Class
End Namespace
