' Converts V69 weekly timer settings, their setting lists, and the lunch-time and overtime
' parameters to V20 form. Every method sends the data through the same three steps: V69 to V30,
' V30 to V23, then V23 to V20. Each step passes Nothing as the destination to the first two
' stages. When the caller passes no destination, the single-item methods create an empty V20
' object first, so the last step always receives one. Because dest is ByRef, that new object is
' stored in the caller's variable before the last step runs.
Imports C_V23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports T_V20 = DRADEVIO.bt.psa.v2.DataObject
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports C_V69 = DRADEVIO.bt.psa.v4.DataConvertV69
Namespace V69toV20.Admin
    Public Class CWeeklyTimer
        Public Overloads Shared Function ConvertItem(ByVal source As T_V69.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As T_V20.Device.AdminSetting.Permanent.CWeeklyTimer) As T_V20.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim C As T_V69.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' The V30 and V23 timers are intermediates only. Each is built with no destination and
            ' dropped after the next stage reads it.
            Dim V30l As T_V30.Device.AdminSetting.Permanent.CWeeklyTimer = C_V69.UnityToUnity.V69toV30.Admin.CWeeklyTimer.ConvertItem(C, Nothing)
            Dim V23l As T_V23.Device.AdminSetting.Permanent.CWeeklyTimer = C_V69.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(V30l, Nothing)
            ' Creating the object here means a Nothing dest still yields a filled V20 timer. An
            ' existing dest is passed on as it is and is not replaced.
            If dest Is Nothing Then dest = New T_V20.Device.AdminSetting.Permanent.CWeeklyTimer()
            Return C_V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(V23l, dest)
        End Function

        ''' <summary>
        ''' The list method has no Nothing check. The two intermediate lists are built inline, and
        ''' the method returns whatever collection the V23-to-V20 step yields.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As T_V69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As T_V20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim l_V23 As T_V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            l_V23 = C_V69.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(C_V69.UnityToUnity.V69toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return C_V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(l_V23)
        End Function
        Public Overloads Shared Function ConvertLunchTime(ByVal source As T_V69.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As T_V20.Device.AdminSetting.Permanent.Parameter.CLunchTime) As T_V20.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim C As T_V69.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim V30l As T_V30.Device.AdminSetting.Permanent.Parameter.CLunchTime = C_V69.UnityToUnity.V69toV30.Admin.CWeeklyTimer.ConvertLunchTime(C, Nothing)
            Dim V23l As T_V23.Device.AdminSetting.Permanent.Parameter.CLunchTime = C_V69.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V30l, Nothing)
            ' Follows the same pattern as ConvertItem: a V20 lunch-time object is created here
            ' only when the caller passed Nothing.
            If dest Is Nothing Then dest = New T_V20.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            Return C_V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(V23l, dest)
        End Function
        Public Overloads Shared Function ConvertOverTime(ByVal source As T_V69.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As T_V20.Device.AdminSetting.Permanent.Parameter.COverTime) As T_V20.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim C As T_V69.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim V30l As T_V30.Device.AdminSetting.Permanent.Parameter.COverTime = C_V69.UnityToUnity.V69toV30.Admin.CWeeklyTimer.ConvertOverTime(C, Nothing)
            Dim V23l As T_V23.Device.AdminSetting.Permanent.Parameter.COverTime = C_V69.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V30l, Nothing)
            ' The overtime object follows the same rule, so a caller can pass Nothing and read
            ' either dest or the return value.
            If dest Is Nothing Then dest = New T_V20.Device.AdminSetting.Permanent.Parameter.COverTime()
            Return C_V23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(V23l, dest)
        End Function
    End Class
End Namespace
