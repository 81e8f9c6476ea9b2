' Converts V23 weekly timer settings to V322 through the V40 model. Every method runs
' DataConvertV41's V23toV40 converter first and feeds its result to the V40toV322 converter. The
' item-level methods give the first hop a Nothing destination and pass the caller's dest only to
' the second. The collection method takes no destination at either hop. No state is shared, so
' calls are independent.
Namespace V23toV322.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Starting from Nothing means the caller never supplies a V40 object. The next line's
            ' return value, not objV40Dest, is what the second hop receives, so the V322 dest is
            ' the only caller-owned target.
            Dim objV40Dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objV40 As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            objV40 = DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(source, objV40Dest)
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(objV40, dest)
        End Function
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole V23 collection is converted to V40 before the V322 conversion begins. If
            ' this first hop throws, the second never runs.
            Dim objV40 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            objV40 = DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(source)
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(objV40)
        End Function
        Public Shared Function ConvertLunchTime( _
            ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same two-hop pattern for the lunch-time parameter, with a Nothing
            ' intermediate destination; only the returned V40 object reaches the V322 step.
            Dim objV40Dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objV40 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            objV40 = DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, objV40Dest)
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(objV40, dest)
        End Function
        Public Shared Function ConvertOverTime( _
            ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The over-time parameter follows the same path: Nothing as the V40 destination, then
            ' the returned V40 object plus the caller's dest go to the V322 step.
            Dim objV40Dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objV40 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            objV40 = DataConvertV41.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, objV40Dest)
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(objV40, dest)
        End Function
    End Class
End Namespace
