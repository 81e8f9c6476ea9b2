Option Explicit On
Option Strict On

Imports PS3 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports PS2 = DRADEVIO.bt.psa.v2.DataObject
Imports Conv322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Admin


Namespace V322toV20.Admin

    Public Class CWeeklyTimer

        '************************************************************
        '　機能： Device classのWeeklyTimerの定義であるCWeeklyTimerから
        'ProtocolConverter用のDeviceのWeeklyTimerの定義であるCWeeklyTimer
        'への変換操作を行う
        '
        '　引数:   source　　Device class用のWeeklyTimerの定義であるCWeeklyTimerのオブジェクト
        '          dest  　　ProtocolConverter用のDeviceのWeeklyTimerの定義である
        '                    CWeeklyTimerのオブジェクト
        '
        '　戻り値: ProtocolConverter用のDeviceのWeeklyTimerの定義である
        '          CWeeklyTimerのオブジェクトを返す。
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertItem(ByVal source As PS3.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                             ByRef dest As PS2.Device.AdminSetting.Permanent.CWeeklyTimer) As PS2.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so if the delegate replaces the weekly timer object, the caller's
            ' variable is updated along with the return value.
            Return Conv322.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        '************************************************************
        '　機能： Device class用のWeekTimerSettingCollectionをProtocolConverter用の
        'WeekTimerSettingCollectionへの変換を行う
        '
        '　引数:   sourceList ：変換前のDeviceクラスのWeekTimerSettingCollectionのオブジェクト
        '
        '　戻り値: 引数で指定された変換後のProtocolConverter用のWeekTimerSettingCollectionのオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertList(ByVal sourceList As PS3.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                As PS2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As PS2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Unlike the other three methods, this one takes no destination. The settings
            ' collection comes entirely from the delegate and is handed back as received.
            destList = Conv322.CWeeklyTimer.ConvertList(sourceList)

            Return destList
        End Function

        '************************************************************
        '　機能： Device 用のLunchTimeからProtocolConberter用のLunchTimeへの
        '変換を行う
        '
        '　引数:   source ：変換前のDeviceクラスのLunchTimeのオブジェクト
        '          dest   ：
        '
        '　戻り値: 変換後のProtocolConverter用のLunchTimeのオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertLunchTime(ByVal source As PS3.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As PS2.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
                                                PS2.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The header leaves dest undescribed; from the signature it is the PS2 lunch-time
            ' object. It is taken ByRef, so a replacement assigned by the delegate reaches the
            ' caller.
            Return Conv322.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        '************************************************************
        '　機能： Device class用のOverTimeを変換し、ProtocolConverter用の
        'OverTineへ変換する
        '
        '　引数:   source ：変換前のDevice classのOverTimeのオブジェクト
        '          dest   ：ProtocolConberter用のOverTimeのオブジェクト
        '
        '　戻り値: 変換された後のProtocolConverter用OverTimeのオブジェクト
        '
        '　備考:
        '************************************************************
        Public Shared Function ConvertOverTime(ByVal source As PS3.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As PS2.Device.AdminSetting.Permanent.Parameter.COverTime) As PS2.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Follows the same ByRef pattern as ConvertLunchTime. The returned COverTime is
            ' whatever the delegate yields; nothing is copied or adjusted here.
            Return Conv322.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
