' Converts weekly-timer settings from the v2 model to V40: the timer item, its setting collection,
' and its lunch-time and overtime parameters. Each of the four methods chains the same three
' version steps in order, V20 to V23, V23 to V30, then V30 to V40, and calls the matching method
' on each step's CWeeklyTimer converter. Intermediate objects live only in locals, and the
' caller's destination is touched only by the last step. No state is shared, so the methods can be
' called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Imports kmds = DRADEVIO.bt.psa.v2.DataObject
Imports kmds23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports kmds30 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V20toV40.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Weekly timer項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertItem(source As kmds.Device.AdminSetting.Permanent.CWeeklyTimer,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' srcV23 and srcV30 hold the two intermediate forms. Each step consumes the object
            ' produced by the one before it, so the calls cannot be reordered.
            Dim srcV23 As kmds23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim srcV30 As kmds30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim res As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            srcV23 = Nothing
            ' Nothing goes in as the V23 destination, so the V23 object is whatever this step
            ' returns.
            srcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, srcV23)

            srcV30 = Nothing
            ' The V30 step likewise starts from Nothing and gets only the V23 result as input.
            srcV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(srcV23, srcV30)

            ' The caller's dest is first used here. Because it is ByRef, any object the V30toV40
            ' step assigns to it is visible to the caller as well as being returned.
            res = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(srcV30, dest)
            Return res
        End Function


        ''' <summary>
        ''' Weekly timer項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertList(source As kmds.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim res30 As kmds30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim res As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list form needs no destination. The V20toV23 result is passed straight into
            ' V23toV30, and the V30 collection is then handed to the final step.
            res30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            res = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(res30)
            ' The V40 collection is returned as the last step gave it, Nothing included.
            Return res
        End Function


        ''' <summary>
        ''' lunch time項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertLunchTime(source As kmds.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same chain as ConvertItem but uses each step's
            ' ConvertLunchTime, so this parameter path can be changed without touching the others.
            Dim srcV23 As kmds23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim srcV30 As kmds30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim res As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            srcV23 = Nothing
            ' The V23 lunch time is taken from the return value, and the Nothing passed in as its
            ' destination is replaced.
            srcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, srcV23)

            srcV30 = Nothing
            srcV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(srcV23, srcV30)

            ' Only the final step sees dest, and its result is returned unchanged.
            res = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(srcV30, dest)
            Return res
        End Function


        ''' <summary>
        ''' over time項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertOverTime(source As kmds.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same three steps through ConvertOverTime, and each intermediate
            ' destination starts as Nothing, as in the other methods.
            Dim srcV23 As kmds23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim srcV30 As kmds30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim res As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            srcV23 = Nothing
            srcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, srcV23)

            srcV30 = Nothing
            srcV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(srcV23, srcV30)

            ' dest reaches only the V30toV40 step, and that step's result, Nothing included, is
            ' returned without checks.
            res = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(srcV30, dest)
            Return res
        End Function

    End Class
End Namespace
