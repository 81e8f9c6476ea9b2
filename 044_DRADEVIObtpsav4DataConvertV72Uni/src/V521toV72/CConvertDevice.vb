' Maps V5.2 device objects to new V7.2 objects. DevicetoV72 copies a device's identifying fields.
' DataDatatoV72 assembles the address book and authentication parts by handing each V5.2 section
' that is present to its own converter class. Both functions always return a newly created object.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V521toV72
Public Class CConvertDevice
    ''' <summary>
    ''' DeviceオブジェクトをV7.2へ変換する
    ''' </summary>
    ''' <param name="_Device">変換対象のオブジェクト</param>
    ''' <returns>変換されたオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV72(ByVal _Device As DataObjectV521.CDevice) As DataObjectV72.CDevice
        ' Only these six identity fields are carried over; any other member of the V7.2 device
        ' keeps its default.
        Dim ret As New DataObjectV72.CDevice
        ret.FWVersion = _Device.FWVersion
        ret.HostAddress = _Device.HostAddress
        ret.MacAddress = _Device.MacAddress
        ret.ModelName = _Device.ModelName
        ret.SysName = _Device.SysName
        ret.SysObjectId = _Device.SysObjectId
        Return ret
    End Function

    ''' <summary>
    ''' DeviceDataをV7.2へ変換する
    ''' </summary>
    ''' <param name="_DeviceData">変換対象のオブジェクト</param>
    ''' <param name="_AppOption">アプリオプション情報</param>
    ''' <param name="IsMonochrome">モノクロ機か否か</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks>アプリオプション情報が不要な場合はNothingを指定してください</remarks>
    Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, _
                                         ByVal _AppOption As AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) _
        As DataObjectV72.Device.CDeviceData

        Dim retData As New DataObjectV72.Device.CDeviceData

        'アドレス帳
        retData.Address = New DataObjectV72.Device.CAddress
        ' The V7.2 address book is created even when the source has none, so callers always get a
        ' non-Nothing Address. Each of its three collections is converted only when the source
        ' collection exists; otherwise it stays as the new CAddress leaves it.
        If _DeviceData.Address IsNot Nothing Then
            '個人宛先
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                retData.Address.AbbrCollection _
                    = DataConvertV72.UnityToUnity.V521toV72.Address.CAbbr. _
                        CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループ
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                retData.Address.GroupAbbrCollection _
                    = DataConvertV72.UnityToUnity.V521toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'プログラム
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                retData.Address.ProgramKeyCollection _
                    = DataConvertV72.UnityToUnity.V521toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '認証
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has one; otherwise
            ' retData.Authentication keeps its default. AuthSetting is then converted
            ' unconditionally with Nothing as the target, so the source AuthSetting is read
            ' without a Nothing check.
            retData.Authentication = New DataObjectV72.Device.CAuthentication
            '認証設定
            retData.Authentication.AuthSetting _
                = DataConvertV72.UnityToUnity.V521toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            '認証ユーザー
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' Users receive both the app option, which the remarks allow to be Nothing, and
                ' the monochrome flag. Tracks below receive only the monochrome flag.
                retData.Authentication.UserCollection _
                    = DataConvertV72.UnityToUnity.V521toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                retData.Authentication.TrackCollection _
                    = DataConvertV72.UnityToUnity.V521toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return retData

    End Function

End Class
End Namespace
