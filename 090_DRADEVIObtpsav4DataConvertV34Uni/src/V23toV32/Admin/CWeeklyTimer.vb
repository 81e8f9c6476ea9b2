' Converts weekly timer data, its lunch-time and overtime parts, and the timer setting collection
' from V23 to V32. Each value runs through the V23-to-V30 converter and then the V30-to-V32
' converter. Every method has the same two steps and keeps no state between calls, so the four
' methods can be called in any order. The V30 object exists only between the two steps. Where a
' dest is taken, the first step receives Nothing, the caller's dest goes only to the second step,
' and the second step's result is returned.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Stage one builds the V30 timer from source alone, because no V30 destination is
            ' supplied.
            objV30 = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(objV30, dest)

            Return objV32
        End Function

        ''' <summary>
        ''' The collection form takes no destination, so both stages work from the source alone and
        ''' the collection returned by stage two is handed back.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            objV30 = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(objV30)

            Return objV32
        End Function

        ''' <summary>
        ''' Lunch time and overtime follow the same chain but call the part-level converters of the
        ''' V23toV30 and V30toV32 CWeeklyTimer classes.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            objV30 = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)

            Return objV32
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV32 As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            objV30 = DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)

            Return objV32
        End Function

    End Class

End Namespace
