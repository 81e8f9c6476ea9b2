' Converts v4.01 weekly timer settings, their setting list and the lunch-time and overtime
' parameters to the v2.3 model via v3.0. The item and parameter methods first convert to a v3.0
' object held in a local variable. They then make sure dest exists and hand both to the
' v3.0-to-v2.3 converter, so that stage always receives a real object. Because dest is ByRef, a
' destination created here replaces the caller's Nothing. The list method is a plain nested
' two-stage chain.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V401toV23.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The v3.0 stage always gets Nothing, so it creates the intermediate timer itself.
            Dim v30Timer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Creating dest before the second stage means that stage never receives Nothing. Since
            ' dest is ByRef, the caller's variable holds the new object afterwards; an existing
            ' dest is passed on as is.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30Timer, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' No destination is involved, so the list needs no Nothing check. Each stage returns
            ' its own collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v30LunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' This is the same guard as in ConvertItem: a Nothing dest is replaced by a new v2.3
            ' lunch time before the second stage runs.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30LunchTime, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v30OverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime uses the identical pattern, and an existing dest is passed through
            ' unchanged.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30OverTime, dest)
        End Function

    End Class
End Namespace
