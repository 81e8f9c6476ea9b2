' Converts the weekly timer, its setting collection, and its lunch-time and overtime parameters
' from v2.0 to v5.3. Every method runs the same chain: v20toV23, then v23toV30, then v30toV53. The
' first two steps get Nothing as their target, so the intermediates are created fresh, and only
' the last step receives the caller's object. The methods are independent and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports v20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV53.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23_obj As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v30_obj As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            v23_obj = v20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            v30_obj = v23toV30.Admin.CWeeklyTimer.ConvertItem(v23_obj, Nothing)
            ' ConvertItem stores the v5.3 result in the ByRef dest before returning it, so the
            ' caller's variable ends up referring to the returned object. ConvertLunchTime and
            ' ConvertOverTime below return their result without this assignment.
            dest = v30toV53.Admin.CWeeklyTimer.ConvertItem(v30_obj, dest)

            Return dest
        End Function

        Public Shared Function ConvertList(source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim v30_col As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection is converted as a whole at each step. The v2.3 collection from the
            ' inner call is passed straight into v23toV30 and is never kept.
            v30_col = v23toV30.Admin.CWeeklyTimer.ConvertList(v20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Return v30toV53.Admin.CWeeklyTimer.ConvertList(v30_col)
        End Function

        Public Shared Function ConvertLunchTime(source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23_obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v30_obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The same three-step chain is applied to the lunch-time parameter, and dest is handed
            ' to v30toV53 unchanged.
            v23_obj = v20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            v30_obj = v23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23_obj, Nothing)
            Return v30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v30_obj, dest)
        End Function

        Public Shared Function ConvertOverTime(source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23_obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v30_obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime parameter is converted the same way. Callers should use the return
            ' value, because dest is not reassigned here.
            v23_obj = v20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            v30_obj = v23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23_obj, Nothing)
            Return v30toV53.Admin.CWeeklyTimer.ConvertOverTime(v30_obj, dest)
        End Function


    End Class
End Namespace
