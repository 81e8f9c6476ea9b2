' Forwards each weekly-timer conversion from v23 objects to v30 objects to the same-named member
' of the v3 library's V23toV30.Admin.CWeeklyTimer, and returns that member's result unchanged.
' This covers the timer itself, its setting collection, and its lunch-time and overtime
' parameters. The class keeps no state, so its methods need no particular call order.
Namespace V23toV30.Admin
    ''' <summary>
    ''' Class define function for converting weekly timer information
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is handed to the library converter as given, and that converter's return value
            ' comes straight back to the caller.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is supplied here, so the caller relies only on the collection that
            ' the library converter returns.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted on its own, delegated the same way as ConvertItem.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
