' Converts weekly timer settings from V23 to V34 in two steps through the V30 model, along with
' their timer setting list and their lunch-time and overtime parts. Every method converts its V23
' input with the V23toV30 CWeeklyTimer converter, passes the result to the matching V30toV34
' method, and returns that value unchanged. The class keeps no state, and the V30 intermediate is
' discarded after each call.
Namespace V23toV34.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Nothing is passed as the V30 destination, so the intermediate is built from source
        ' alone. The caller's dest, passed ByRef, is given only to the V30toV34 step.
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(tempItem, dest)

        Return destItem
    End Function

    ''' <summary>
    ''' Neither step of the setting list conversion takes a destination, so the returned collection
    ''' comes solely from the V30toV34 ConvertList.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(tempItem)

        Return destItem
    End Function

    ''' <summary>
    ''' Follows the ConvertItem pattern for the lunch-time type: Nothing goes to the first step, and
    ''' the ByRef dest goes to the second.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(tempItem, dest)

        Return destItem
    End Function

    ''' <summary>
    ''' As with every method here, source never reaches the second step. The V34 result can
    ''' therefore carry only what the V30 COverTime holds, plus whatever dest already contains.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(tempItem, dest)

        Return destItem
    End Function

End Class
End Namespace
