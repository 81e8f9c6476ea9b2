' Converts V23 weekly timer settings to V613: the whole timer, its list of timer settings, and the
' lunch-time and overtime parts. Each method runs the v3 V23-to-V30 converter and feeds its output
' to the matching v4 V30-to-V613 method. The data therefore always passes through V30 form, and
' nothing is mapped here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace V23toV613.Admin


    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is passed as the V30 destination, which keeps the intermediate timer private
            ' to this call; only dest reaches the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is taken; the returned collection is created by the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The part converters follow the same order, so a change to lunch-time or overtime
            ' fields belongs in one of the two stages, not here.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

        End Function
     
    End Class

End Namespace
