' Converts weekly timer settings, including the lunch-time and overtime parts and the timer
' setting list, from the V50 data model down to V20. Each method chains three existing converters,
' V50 to V30, V30 to V23 and V23 to V20, passing each stage's result to the next. Only the final
' stage receives the caller's destination; the V30 and V23 intermediates start from Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent

Namespace V50toV20.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Converts one weekly timer through the three stages and returns the final stage's result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' oSrc is just another name for source and is read once, by the first stage.
            Dim oSrc = source
            Dim tmpDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(oSrc, tmpDestV30)
            Dim tmpDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(result, tmpDestV23)
            ' Unlike the IP filtering converter, a missing destination is created here before the
            ' last stage, so the V23 to V20 step always gets an object to fill. Because dest is
            ' ByRef, the caller's variable also receives that object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(resultV23, dest)
        End Function


        ''' <summary>
        ''' Converts the whole setting list through the same chain, innermost call first; no
        ''' destination is involved, so the result comes from the final stage alone.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim tmpResultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList((DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tmpResultV23)
        End Function

        ''' <summary>
        ''' Lunch time follows the same path as the whole timer: V50 to V30 to V23, then into dest,
        ''' which is created first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim oSrc = source
            Dim tmpDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(oSrc, tmpDestV30)
            Dim tmpDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(result, tmpDestV23)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(resultV23, dest)
        End Function

        ''' <summary>
        ''' Overtime is converted the same way, with dest created before the final V23 to V20 stage
        ''' when the caller passes Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim oSrc = source
            Dim tmpDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Each intermediate destination starts as Nothing and is used only as the argument of
            ' its own stage.
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(oSrc, tmpDestV30)
            Dim tmpDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(result, tmpDestV23)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(resultV23, dest)
        End Function
    End Class
End Namespace
