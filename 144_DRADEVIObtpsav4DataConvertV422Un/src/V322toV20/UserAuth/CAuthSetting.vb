' Forwards conversions of user-authentication settings from the v3.22 objects aliased PS3 to the
' v2.0 objects aliased PS2. Each call passes to the same-named method of CAuthSetting in the
' Conv322 namespace, and its result is returned.
Option Explicit On
Option Strict On

Imports PS3 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports PS2 = DRADEVIO.bt.psa.v2.DataObject
Imports Conv322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth


Namespace V322toV20.UserAuth

    Public Class CAuthSetting

        '************************************************************
        '　機能： Device class用のDeviceのAuthSettingクラスをProtocolConverter用
        'のUserAuthSettingクラスへ変換する
        '
        '　引数:   source ：変換前のDevice classのUserAuthSettingのオブジェクト
        '          dest   ：変換前のProtocolConverter用のUserAuthSettingのオブジェクト
        '
        '　戻り値: 変換後のProtocolConverter用を返す
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertItem(ByVal source As PS3.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As PS2.Device.UserAuth.CAuthSetting) As _
                                        PS2.Device.UserAuth.CAuthSetting

            ' dest is ByRef, so the caller's variable receives any replacement object the delegate
            ' assigns.
            Return Conv322.CAuthSetting.ConvertItem(source, dest)

        End Function

        '************************************************************
        '　機能： Device class用のCActiveDirectoryDomainInfoの指定を行い
        'ProtocolConverter用のCActiveDirectoryDomainInfoの設定を行う
        '
        '　引数:   source：変換前のDevice clssのCActiveDirectoryDomainInfo
        '
        '　戻り値: 変換後のProtocolConverter用のCActiveDirectoryDomainInfoオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertList(ByVal source As PS3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As PS2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Only a source is taken here, and the PS2 domain-info object returned is produced by
            ' the delegate. Unlike the V31toV42 CAuthSetting, this class has no overload that
            ' yields a server-info object.
            Return Conv322.CAuthSetting.ConvertList(source)

        End Function

    End Class

End Namespace
