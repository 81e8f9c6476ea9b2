' Converts v3.2 weekly timer data to v2.0: the timer itself, its setting list, lunch time and
' overtime. Each value passes through v3.0 and v2.3 in turn, using this project's V32toV30 and
' V30toV23 converters and then the v2 V23toV20 converter. For the single-object conversions, a
' Nothing destination is replaced by a new v2.0 object just before the last stage. Because dest is
' ByRef, that new object is also written back to the caller's variable. The list conversion takes
' no destination and returns whatever the last stage returns. The methods share no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace V32toV20.Admin

    Public Class CWeeklyTimer

        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim convV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' This is the first stage, v3.2 to v3.0. The local began as Nothing, so only the
            ' stage's return value carries on.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' This is the second stage, turning the v3.0 intermediate into v2.3.
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(convV30, convV23)
            ' The final stage is never handed Nothing as its destination. Because dest is ByRef, a
            ' caller that passed a variable holding Nothing finds the new timer object in that
            ' variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ' A dest the caller already supplied is not replaced by this method and goes to the
            ' final stage as it is.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(convV23, dest)
        End Function


        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Inside out, this converts v3.2 to v3.0 and then v3.0 to v2.3, before the final v2.0
            ' conversion below.
            Dim convList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                                    DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            ' The v2.3 intermediate list is not kept once the v2.0 list is returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(convList)
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim convV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time follows the same three-stage path and the same Nothing guard as the full
            ' weekly timer.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(convV30, convV23)
            ' For example, calling ConvertLunchTime with a variable that holds Nothing leaves that
            ' variable pointing at the new v2.0 lunch time object created below.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(convV23, dest)
        End Function

        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim convV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime uses the same chain and guard; only the parameter classes differ.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(convV30, convV23)
            ' A Nothing dest is swapped for a new v2.0 overtime object, which is also written back
            ' to the caller.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(convV23, dest)
        End Function


    End Class

End Namespace
