' Converts v2 weekly-timer data to V4.2. This covers the whole timer, its setting collection, and
' its lunch-time and overtime parameters. Every method runs the same three-stage chain, V20toV23,
' then V23toV30, then V30toV42, and passes each stage's return value to the next. Only the last
' stage writes to the caller's dest. No state is shared between calls.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V20toV42.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Both intermediates begin as Nothing and are handed to the first two stages as
            ' destinations. The chain continues with each stage's return value, so these variables
            ' are never read afterwards.
            Dim objWeeklyTimer23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objWeeklyTimer30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objWeeklyTimer23), objWeeklyTimer30), dest)
        End Function
        ''' <summary>
        ''' The collection form takes no destination, so each stage returns a new collection for the
        ''' next. The V42 collection comes from the final stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function
        ''' <summary>
        ''' Lunch time is converted on its own through the same three stages, with Nothing
        ''' intermediates, so a single parameter can be migrated without converting the whole timer.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objLunchTime23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objLunchTime30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objLunchTime23), objLunchTime30), dest)
        End Function
        ''' <summary>
        ''' Overtime follows the same pattern as lunch time: Nothing intermediates for V2.3 and
        ''' V3.0, and only the final V30toV42 call receives the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objOverTime23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objOverTime30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objOverTime23), objOverTime30), dest)
        End Function

    End Class
End Namespace
