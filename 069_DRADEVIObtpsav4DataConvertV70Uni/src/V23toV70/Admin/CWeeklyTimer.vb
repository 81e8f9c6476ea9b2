' Converts the weekly timer administration settings from V23 to V70, including the lunch-time and
' overtime parameters and the timer setting list. Each method runs the V23toV30 converter first,
' with Nothing as its destination. That intermediate V30 object then goes to the matching V30toV70
' converter together with the caller's dest. No state is shared between the methods.
Imports DRADEVIO.bt.psa
Namespace V23toV70.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The list converter is the only one here without a destination; it returns whatever the
        ''' V30toV70 ConvertList produces from the converted V30 collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' Lunch time and overtime have their own public converters, so a caller can convert either
        ''' part without passing a whole weekly timer item.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
    End Class
End Namespace
