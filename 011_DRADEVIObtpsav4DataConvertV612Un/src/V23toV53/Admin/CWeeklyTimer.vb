' Converts V23 weekly timer data to V53, along with its setting collection and its lunch-time and
' overtime parameters. Each is run through the V23-to-V30 converter in DataConvertV30 and then
' through the V30-to-V53 converter in DataConvertV612. Each method pairs the same-named methods of
' both stages, so a new field reaches V53 only if both libraries carry it.
Namespace V23toV53.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' V30 takes its type from the first stage's return value, and passing Nothing as its
            ' target leaves the caller's dest for the V53 stage alone.
            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(V30, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list path takes no dest at either stage, and the result is the collection that
            ' the second stage returns.
            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(V30)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch-time parameter follows the same two-stage pattern as ConvertItem, with
            ' dest used only in the second call.
            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(V30, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(V30, dest)

        End Function
    End Class
End Namespace
