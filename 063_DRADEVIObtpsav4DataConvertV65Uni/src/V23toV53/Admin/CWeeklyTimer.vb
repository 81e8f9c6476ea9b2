' Converts weekly timer settings from V23 to V53 in two hops: the v3 DataConvertV30 namespace
' turns each V23 object into its V30 form, and the V30toV53 converter turns that into V53. The
' timer, its setting collection, and its lunch-time and over-time blocks each have their own
' method, so a caller can convert the whole timer or a single part. Intermediate V30 objects live
' only inside each call and are never returned. There is therefore no shared state and no required
' call order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23CWeeklyTimer = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
Imports V30CWeeklyTimer = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
Imports V53CWeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
Imports V23CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports V30CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports V53CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports V23CLunchTime = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports V30CLunchTime = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports V53CLunchTime = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports V23COverTime = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
Imports V30COverTime = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
Imports V53COverTime = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' convert item
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <param name="dest"> </param>
        ''' <returns> </returns>
        Public Shared Function ConvertItem(ByVal source As V23CWeeklyTimer, _
                                           ByRef dest As V53CWeeklyTimer) As V53CWeeklyTimer
            Dim target As V30CWeeklyTimer
            ' Nothing is given as the V30 destination. The intermediate timer therefore comes only
            ' from this call's return value, and the first hop never sees the caller's dest.
            target = V30.CWeeklyTimer.ConvertItem(source, Nothing)

            ' The caller's dest is used only in the V30 to V53 hop, and that hop's result is
            ' returned.
            Return V30toV53.Admin.CWeeklyTimer.ConvertItem(target, dest)

        End Function

        ''' <summary>
        ''' convert collection
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <returns> </returns>
        Public Shared Function ConvertList(ByVal source As V23CWeeklyTimerSettingCollection) As V53CWeeklyTimerSettingCollection
            Dim targetList As V30CWeeklyTimerSettingCollection

            ' Collections carry no destination; the V30 collection returned here is the only input
            ' to the second hop.
            targetList = V30.CWeeklyTimer.ConvertList(source)

            Return V30toV53.Admin.CWeeklyTimer.ConvertList(targetList)
        End Function

        ''' <summary>
        ''' convert lunchTime
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <param name="dest"> </param>
        ''' <returns> </returns>
        Public Shared Function ConvertLunchTime(ByVal source As V23CLunchTime, _
                                                ByRef dest As V53CLunchTime) As V53CLunchTime
            Dim target As V30CLunchTime
            ' Lunch time follows the timer's pattern: a fresh V30 object from the first hop, then
            ' the caller's dest in the V53 hop.
            target = V30.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(target, dest)

        End Function

        ''' <summary>
        ''' convert overTime
        ''' </summary>
        ''' <param name="source"> </param>
        ''' <param name="dest"> </param>
        ''' <returns> </returns>
        Public Shared Function ConvertOverTime(ByVal source As V23COverTime, _
                                               ByRef dest As V53COverTime) As V53COverTime
            Dim target As V30COverTime
            ' Over time uses the same two hops in the same order, V23 to V30 first and V30 to V53
            ' second.
            target = V30.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime(target, dest)

        End Function


    End Class 'CWeeklyTimer


End Namespace
