' Converts the weekly-timer part of the admin settings from the v2.0 object model to v3.4 by
' chaining existing converters rather than mapping any fields here. Each method runs the same
' sequence. The v2.0 object goes to the DataConvertV23 library's V20toV23 step, its v2.3 result
' goes to the V23toV30 step, and that v3.0 result goes to the V30toV34 step, whose return value is
' handed back. The order is fixed because each step accepts only the type the previous one
' produces. The methods share no state and can be called in any order.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV34.Admin

    ''' <summary>
    ''' A class of shared methods only. The single-item methods take a v3.4 dest that only the last
    ''' step sees. The list method has no dest and returns whatever collection the final step
    ''' produces.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer Converter
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                     As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Holds the v3.0 result of the middle step, the only type the V30toV34 step accepts.
            Dim objItemOld As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Whatever the last step returns, which is what the caller gets back; it need not be
            ' the same instance as dest.
            Dim objItemNew As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

            'strategy = {v2.0 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' Starts as Nothing and is passed as the middle step's dest, so that step is given no
            ' existing v3.0 object to fill; its return value, not this variable, feeds the last
            ' step.
            Dim objItemV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The first hop uses the separate DataConvertV23 library, so the data passes through a
            ' v2.3 object even though the strategy comment lists only v3.0 and v3.4. objItemV23 is
            ' both the Nothing dest argument and the variable that receives the result.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objItemV23)

            ' Accepts the v2.3 object because the previous line produced exactly that type;
            ' reordering these calls would not compile.
            objItemOld = DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objItemV23, objItemV30)
            ' Only here does the caller's dest take part. If either earlier hop throws, dest has
            ' not been passed anywhere yet.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(objItemOld, dest)
            '----------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' WeeklyTimer List Converter
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' v3.0 collection between the second and third steps.
            Dim objListOld As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objListNew As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'strategy = {v2.0 -> v3.0 -> v3.4}
            objListOld = DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' No dest is involved. The inner call's v2.3 collection goes straight into the
            ' V23toV30 step without a local, and the collection returned here is the method's
            ' result.
            objListNew = DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(objListOld)
            '----------------------------------------------------------------------------------------------------------

            Return objListNew
        End Function

        ''' <summary>
        ''' LunchTime Converter
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                          ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                          As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same three-step chain as ConvertItem, applied to the lunch-time parameter. The
            ' V20toV23 entry point is ConvertLunchTime on the weekly-timer converter, not a
            ' separate lunch-time class.
            Dim objItemOld As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objItemNew As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'strategy = {v2.0 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Nothing, so the middle step has no existing v3.0 lunch-time object to fill.
            Dim objItemV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' The v2.0 to v2.3 hop from the DataConvertV23 library.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objItemV23, objItemV30)
            ' The caller's dest is forwarded only to this final hop.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(objItemOld, dest)
            '----------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

        ''' <summary>
        ''' OverTime Converter
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                         ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                         As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same chain again for the overtime parameter, through each stage's ConvertOverTime on
            ' the weekly-timer converter.
            Dim objItemOld As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objItemNew As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

            'strategy = {v2.0 -> v3.0 -> v3.4}
            Dim objItemV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Left Nothing for the middle hop, as in the other item methods.
            Dim objItemV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' v2.0 overtime to v2.3, assigned back into the variable that served as its dest.
            objItemV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objItemV23)

            objItemOld = DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objItemV23, objItemV30)
            ' Final hop with the caller's dest; the returned object is what this method returns.
            objItemNew = DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(objItemOld, dest)
            '----------------------------------------------------------------------------------------------------------

            Return objItemNew
        End Function

    End Class

End Namespace
