' Converts V23 weekly timer data to V32 by chaining the V23toV30 and V30toV32 CWeeklyTimer
' converters. It does this for the whole timer and, separately, for its setting collection, lunch
' time and over time parameters. Every method follows the same pattern: a local V30 object starts
' as Nothing, the first stage produces it, and the second stage turns it into the V32 result.
' Where the method takes a ByRef destination, the second stage writes into it.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports CWeeklyTimer_v23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimer_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimer_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
Imports CWeeklyTimerSettingCollection_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CWeeklyTimerSettingCollection_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CLunchTime_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CLunchTime_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports COverTime_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
Imports COverTime_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

Namespace V23toV32.Admin
Public Class CWeeklyTimer

#Region "Convert to V32"

    Public Shared Function ConvertItem(ByVal source As CWeeklyTimer_v23, ByRef dest As CWeeklyTimer_v32) As CWeeklyTimer_v32
        Dim objV30 As CWeeklyTimer_v30 = Nothing

        objV30 = V23toV30.Admin.CWeeklyTimer.ConvertItem(source, objV30)

        Return V30toV32.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
    End Function

    ''' <summary>
    ''' ConvertList takes no destination, so the V32 collection comes only from the return value of
    ''' the V30toV32 stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection_v32
        Dim objV30 As CWeeklyTimerSettingCollection_v30 = Nothing

        objV30 = V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        Return V30toV32.Admin.CWeeklyTimer.ConvertList(objV30)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As CLunchTime_v32) As CLunchTime_v32
        Dim objV30 As CLunchTime_v30 = Nothing

        ' The first stage always starts from an empty V30 reference. Only the V30toV32 converter
        ' sees the caller's dest and anything already in it.
        objV30 = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, objV30)

        Return V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)

    End Function

    ''' <summary>
    ''' Same two-stage pattern as ConvertLunchTime. Only dest is ByRef; source stays ByVal through
    ''' both stages.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As COverTime_v32) As COverTime_v32
        Dim objV30 As COverTime_v30 = Nothing

        objV30 = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, objV30)

        Return V30toV32.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
    End Function

#End Region

End Class
End Namespace
