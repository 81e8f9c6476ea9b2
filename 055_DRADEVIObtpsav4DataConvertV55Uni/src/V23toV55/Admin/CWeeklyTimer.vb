' Converts the weekly timer settings of the permanent admin area from v2.3 to v5.5. The timer
' itself, its collection of weekly settings, and its lunch-time and overtime parts each get their
' own method. Every method chains the V23toV30 and V30toV55 CWeeklyTimer converters through a v3.0
' local. The whole-timer ConvertItem does not call the part methods of this class, so each method
' stands on its own.
Namespace V23toV55.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Nothing goes to the first stage as destination, so a new v3.0 timer is built on each
        ''' call; only dest, passed ByRef, can be filled or replaced by the second stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim intermediateItem As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertItem(intermediateItem, dest)
        End Function

        ''' <summary>
        ''' Unlike the other methods here, no destination is accepted; the result is the collection
        ''' produced by the V30toV55 ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intermediateItem As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertList(intermediateItem)
        End Function

        ''' <summary>
        ''' Lunch time follows the same chain with a Nothing intermediate destination, so one part
        ''' can be converted without converting the whole timer.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim intermediateItem As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertLunchTime(intermediateItem, dest)
        End Function

        ''' <summary>
        ''' Overtime is converted the same way; dest is ByRef and is passed on only to the V30toV55
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim intermediateItem As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CWeeklyTimer.ConvertOverTime(intermediateItem, dest)
        End Function

    End Class
End Namespace
