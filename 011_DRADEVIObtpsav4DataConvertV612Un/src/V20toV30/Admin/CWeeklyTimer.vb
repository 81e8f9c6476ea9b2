' Converts v2.0 weekly timer settings to v3.0: the whole timer, its setting collection, and its
' lunch-time and overtime parts. Each goes through the same two steps, v2.0-to-v2.3 conversion and
' then V23toV30 conversion. The functions share no state and can each be called on their own.
Option Strict On
Option Explicit On

Namespace V20toV30.Admin

Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The v2.3 object exists only between the two stages. Whatever the first stage returns
            ' is passed on as it is.
            oV23ResultSource = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, oV23ResultSource)

            Return DataConvertV612.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(oV23ResultSource, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection conversion takes no destination argument. The result list comes
            ' entirely from the V23toV30 stage.
            oV23ResultSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            Return DataConvertV612.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(oV23ResultSource)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time passes through the v2.3 lunch-time type, so v2.0 fields reach v3.0 only
            ' as far as that type carries them.
            oV23ResultSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, oV23ResultSource)
            Return DataConvertV612.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(oV23ResultSource, dest)

        End Function
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime follows the same pattern: dest goes to the second stage, and that stage's
            ' return value is returned.
            oV23ResultSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, oV23ResultSource)
            Return DataConvertV612.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(oV23ResultSource, dest)

        End Function
    End Class

End Namespace
