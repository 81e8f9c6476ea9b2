' Converts V23 weekly timer data to V53: the timer itself, its setting collection, and the
' lunch-time and overtime parameters. Each one runs through the V23-to-V30 converter, and the V30
' result goes to the matching V30-to-V53 converter. Every method has this same two-step shape, so
' the V53 output depends only on the intermediate V30 object, and a value the V23-to-V30 step does
' not carry over cannot appear in the result. The single-object methods start the first step with
' no destination and give the caller's dest only to the second step.
Namespace V23toV53.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns what the V30-to-V53 ConvertItem returns; the caller's dest is passed by
        ''' reference to that call alone, so any object it assigns to dest is visible to the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim sourceObj As v23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destObj As v30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objectnull As v30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            sourceObj = source

            ' objectnull is Nothing here, so the first stage receives no existing V30 timer to
            ' fill and its return value is what gets carried forward.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(sourceObj, objectnull)

            objectnull = Nothing

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(destObj, dest)

        End Function
        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The whole V23 setting collection becomes one V30 collection before any V53 item is
            ' produced.
            Dim objNew As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'init object
            objNew = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            'convert from V30 to V53
            Return v4.DataConvertV63.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(objNew)

        End Function
        ''' <summary>
        ''' Convert LunchTime
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest oject</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceObj As v23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destObj As v30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objectnull As v30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            sourceObj = source

            ' Same two-step order as ConvertItem: Nothing as the V30 destination, then the V30
            ' lunch-time object goes on to the V53 converter together with the caller's dest.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceObj, objectnull)

            objectnull = Nothing

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(destObj, dest)

        End Function
        ''' <summary>
        ''' Convert Overtime
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim sourceObj As v23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destObj As v30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objectnull As v30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            sourceObj = source

            ' The stages cannot be swapped, because the V30-to-V53 call below takes the V30
            ' overtime object this line produces.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceObj, objectnull)

            objectnull = Nothing

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(destObj, dest)

        End Function
    End Class
End Namespace
