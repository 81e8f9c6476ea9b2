' Converts weekly-timer admin settings, including the lunch-time and overtime parameters, from the
' V53 data objects to the V23 ones in two stages. Each method first runs the V53-to-V30 converter
' with a fresh intermediate and then hands that V30 object to the V30-to-V23 converter of the same
' name. The class keeps no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53toV30

Namespace V53toV23.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Builds the V30 intermediate and then fills the V23 result from it. Because dest is
        ''' ByRef, a caller that passes Nothing gets back a newly created V23 timer in its own
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is passed as the intermediate target, so each call works on a fresh V30
            ' object.
            Dim ObjBuf30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' dest is created here, before the second stage runs, so the V30-to-V23 converter
            ' always receives a non-Nothing target.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' The result is whatever the V30-to-V23 converter returns for this target.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(ObjBuf30, dest)
        End Function

        ''' <summary>
        ''' Converts a whole weekly-timer setting collection through a V30 collection. No target is
        ''' passed in: the V23 collection comes entirely from the second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim ObjBuf30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(ObjBuf30)
        End Function

        ''' <summary>
        ''' Uses the same two-stage pattern as ConvertItem, applied to the lunch-time parameter,
        ''' including creating dest when the caller passes Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim ObjBuf30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(ObjBuf30, dest)
        End Function

        ''' <summary>
        ''' Uses the same two-stage pattern for the overtime parameter, and creates dest when it is
        ''' Nothing before the V30-to-V23 step.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ObjBuf30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(ObjBuf30, dest)
        End Function

    End Class

End Namespace
