' Converts the weekly timer settings from the V23 model to the V322 model by converting to V40
' first and then from V40 to V322, as the class remarks say. The same two-hop pattern covers the
' whole timer object, its list of settings, and its lunch-time and overtime parameters, so each
' piece can be converted on its own. The class holds no state, so calls can come in any order.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V23toV322.Admin
''' <summary>
''' UnityからV322への変換
''' </summary>
''' <remarks>Unity→V40変換後、V40→V322形式へ変換</remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' WeeklyTimer設定変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The first hop gets Nothing as its destination, so the intermediate V40 timer exists only
        ' inside this expression; the caller's dest is handed only to the second hop.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem( _
                V4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                dest)

    End Function

    ''' <summary>
    ''' リスト設定変換
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Converts a whole settings collection with no destination argument, so a new V322
        ' collection is returned on every call.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList( _
                V4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(source))

    End Function

    ''' <summary>
    ''' 昼休み設定変換
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same two-hop route for the lunch-time parameter; only the V40 intermediate is created
        ' here, and dest goes to the V40toV322 stage.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime( _
                V4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                dest)

    End Function

    ''' <summary>
    ''' 時間外設定変換
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same route for the overtime parameter; empty or null input is handled, if at all, by the
        ' two called converters.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime( _
                V4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                dest)

    End Function

End Class
End Namespace
