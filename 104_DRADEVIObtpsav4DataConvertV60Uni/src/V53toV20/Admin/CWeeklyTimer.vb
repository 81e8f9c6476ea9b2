' Converts weekly timer settings, lunch time and overtime parameters, and the weekly timer setting
' collection from the V53 data objects down to the V20 data objects. It does so by chaining three
' existing converters: V53 to V30, V30 to V23, then V23 to V20. Each method hands the previous
' stage's return value to the next stage, so the intermediate V30 and V23 objects come from those
' stages' results and never leave the method. The single-item methods make sure the caller's
' destination exists before the last stage runs. The list conversion takes no destination at all.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V53toV30.Admin
Namespace V53toV20.Admin
    ''' <summary>
    ''' Has no fields, so each method's result depends only on its arguments and on the three
    ''' converter stages it calls.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns the V20 weekly timer produced from source. Because dest is ByRef, a caller
        ''' passing Nothing ends up with its variable pointing at the V20 object created below,
        ''' while a non-Nothing dest is handed to the final stage as it is.
        ''' </summary>
        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Starts as Nothing so the V53 to V30 stage receives no existing destination; the
            ' chain continues with that stage's return value, not with the variable passed in.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Serves only as the empty destination argument for the V30 to V23 stage; the V23
            ' result is taken from that call's return value into temp2.
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, temp1)


            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(temp1, temp3)

            ' The last stage is always given a real V20 object, so a caller that passes Nothing
            ' still gets an instance in its own variable through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(temp2, dest)

        End Function


        ''' <summary>
        ''' ListÇï€éùÇµÇƒÇ¢ÇÈê›íËèÛë‘Ç‚ÅAÉäÉXÉgÇ™äiî[ÇµÇƒÇ¢ÇÈèÓïÒÇÃDummyåèêî
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'V53 >>> V30
            Dim v30TimerSetting As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV60.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            'V30 >>> V23
            Dim v23TimerSetting As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Lists go through the same three stages but without destination objects: each stage
            ' takes the previous stage's collection and returns the next one, so sourceList is
            ' read only by the V53 to V30 stage.
            v23TimerSetting = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30TimerSetting)

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23TimerSetting)

        End Function


        ''' <summary>
        ''' ïÂãxéûä‘ê›íËÇÃÉRÉsÅ[
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time follows the same pattern as ConvertItem: the V30 and V23 stages receive
            ' Nothing as destination, and only the final stage receives the caller's object.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(temp1, temp3)

            ' Creating the V20 lunch time here means the V23 to V20 stage never sees a Nothing
            ' destination.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(temp2, dest)

        End Function


        ''' <summary>
        ''' ÉRÉsÅ[
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                      As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime is converted exactly like lunch time, with temp1 and temp3 left as Nothing
            ' so the first two stages work without a destination.
            Dim temp1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim temp2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim temp3 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            'V53 >>> V30
            temp1 = v4.DataConvertV60.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, temp1)

            'V30 >>> V23
            temp2 = v4.DataConvertV60.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(temp1, temp3)

            ' Example: a caller passing dest = Nothing gets a new V20 overtime object assigned to
            ' its variable before the final stage runs.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            'V23 >>> V20
            Return psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(temp2, dest)

        End Function


    End Class
End Namespace
