' Converts V4.0 weekly timer data to V2.0: the timer itself, its setting collection, and its
' lunch-time and overtime parameters. Each method nests a V40toV30 call inside the matching v3
' V30toV20 call, so the V3.0 form exists only as an argument between the two. The item, lunch-time
' and overtime converters give the first step Nothing as its destination. They pass the caller's
' dest only to the second step.
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.Admin

Namespace V40toV20.Admin
    ''' <summary>
    ''' V4.0 data reaches V2.0 through V3.0, as this part's V40toV20 CConvertDevice does: the V40toV30 step, then the v3 DataConvertV30 V30toV20 step.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v4Object.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Takes no destination. The collection returned is whatever the V30toV20 ConvertList
        ''' produces from the V3.0 setting collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4Object.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        ''' <summary>
        ''' Lunch time is converted on its own, separately from ConvertItem. Callers holding only
        ''' this parameter can convert it without a whole timer.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4Object.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Follows the same order as ConvertLunchTime: a fresh V3.0 overtime value first, then the
        ''' caller's dest given to the V30toV20 step.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4Object.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
    End Class
End Namespace
