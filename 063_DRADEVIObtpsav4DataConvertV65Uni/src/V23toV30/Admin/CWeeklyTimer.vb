' Forwards weekly timer conversions from the V23 to the V30 object model to the same-named class
' in the v3 DataConvertV30 namespace. There are four stateless entry points: the timer itself, its
' setting collection, the lunch-time block and the over-time block. Each passes its arguments
' through unchanged and returns the callee's result, so callers may convert the parts on their own
' and in any order.
Imports V23CWeeklyTimer = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
Imports V30CWeeklyTimer = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
Imports V23CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports V30CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports V23CLunchTime = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports V30CLunchTime = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports V23COverTime = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
Imports V30COverTime = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' convert item
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23CWeeklyTimer, _
                                           ByRef dest As V30CWeeklyTimer) As V30CWeeklyTimer
            ' dest is handed on by reference, so the V30 converter receives the caller's own
            ' variable rather than a copy.
            Return V30.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' convert collection
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V23CWeeklyTimerSettingCollection) As V30CWeeklyTimerSettingCollection
            ' Collections take no destination; the returned V30 collection comes only from the V30
            ' converter.
            Return V30.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' convert lunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V23CLunchTime, _
                                                ByRef dest As V30CLunchTime) As V30CLunchTime
            ' The lunch-time and over-time blocks follow the same source/dest pattern as the timer
            ' item.
            Return V30.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' convert overTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V23COverTime, _
                                               ByRef dest As V30COverTime) As V30COverTime
            ' Over-time conversion forwards source and dest by the same rules as the lunch-time
            ' one.
            Return V30.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class 'CWeeklyTimer

End Namespace
