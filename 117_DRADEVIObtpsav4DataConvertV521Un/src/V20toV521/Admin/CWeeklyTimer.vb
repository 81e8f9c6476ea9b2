' Converts weekly-timer settings, with their lunch-time and overtime parts, from v2 data objects
' to V521 data objects by nesting three step converters: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to
' V521. The innermost call runs first and each result feeds the next step, so the nesting fixes
' the order. The two intermediate steps receive Nothing as their destination, and only the last
' step gets the caller's dest.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace V20toV521.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As Src.CWeeklyTimer, ByRef dest As Dst.CWeeklyTimer) As Dst.CWeeklyTimer
            Return V30toV521.Admin.CWeeklyTimer.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function


        ''' <summary>
        ''' Unlike the other members, this takes no destination, so each step works only from the
        ''' previous step's collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Src.Parameter.CWeeklyTimerSettingCollection) As Dst.Parameter.CWeeklyTimerSettingCollection
            Return V30toV521.Admin.CWeeklyTimer.ConvertList(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As Src.Parameter.CLunchTime, ByRef dest As Dst.Parameter.CLunchTime) As Dst.Parameter.CLunchTime
            Return V30toV521.Admin.CWeeklyTimer.ConvertLunchTime(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertOverTime(ByVal source As Src.Parameter.COverTime, ByRef dest As Dst.Parameter.COverTime) As Dst.Parameter.COverTime
            Return V30toV521.Admin.CWeeklyTimer.ConvertOverTime(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
