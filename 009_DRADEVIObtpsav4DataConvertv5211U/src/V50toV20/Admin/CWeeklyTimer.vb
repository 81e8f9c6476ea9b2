' Converts V50 weekly timer settings, the timer setting list, lunch time and overtime down to V20
' by chaining the V50-to-V30, V30-to-V23 and V23-to-V20 converters. The two inner steps always
' build fresh intermediate objects. ConvertItem, ConvertLunchTime and ConvertOverTime keep the
' intermediate V23 result in a local. Each then creates the V20 target itself when it is Nothing
' and only afterwards hands both to the last step. ConvertList chains the three list converters
' directly.
#Region " Option Definitions "

Option Strict On
Option Explicit On

#End Region

#Region " Imports Definitions "

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports v2WeeklyTimer = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
Imports v2WeeklyTimerSettingCollection = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports v2LunchTime = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports v2OverTime = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

Imports v4V50WeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V50toV30.Admin.CWeeklyTimer
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer

#End Region

Namespace V50toV20.Admin
Public Class CWeeklyTimer

#Region " Copy Item Method "

    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2WeeklyTimer) As v2WeeklyTimer

#Region " Convert Item "

        ' The V23 intermediate is produced first, so the final target can be prepared before the
        ' last call.
        Dim v23WeeklyTimer As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                        DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                          DataConvertv5211.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing) _
                        , Nothing)

        ' dest is ByRef, so when it arrives as Nothing the caller's variable also receives this
        ' new object, and the final converter always gets a target that is not Nothing.
        If (dest Is Nothing) Then dest = New v2WeeklyTimer()

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23WeeklyTimer, dest)

#End Region

    End Function

#End Region

#Region " Copy List Method "

    Public Shared Function ConvertList(ByVal sourceList As v4V50WeeklyTimer.CWeeklyTimerSettingCollection) As v2WeeklyTimerSettingCollection

#Region " Convert List "

        ' Unlike the item methods, no target is passed in; the list comes straight out of the last
        ' converter.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                  DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                    DataConvertv5211.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

#End Region

    End Function

#End Region

#Region " Copy Item Method @3.2 "

    Public Shared Function ConvertLunchTime(ByVal source As v4V50WeeklyTimer.CLunchTime _
                                  , ByRef dest As v2LunchTime) As v2LunchTime

#Region " Convert Item "

        ' Lunch time follows the same pattern as ConvertItem, with its own converter at each step.
        Dim v23LunchTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                        DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                          DataConvertv5211.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing) _
                        , Nothing)

        ' The target is created here, so a Nothing from the caller is replaced both locally and in
        ' the caller's variable.
        If (dest Is Nothing) Then dest = New v2LunchTime()

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23LunchTime, dest)

#End Region

    End Function

    Public Shared Function ConvertOverTime(ByVal source As v4V50WeeklyTimer.COverTime _
                                         , ByRef dest As v2OverTime) As v2OverTime

#Region " Convert Item "

        Dim v23OverTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                        DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                          DataConvertv5211.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing) _
                        , Nothing)

        ' Overtime likewise gets its target created before the V23-to-V20 step runs.
        If (dest Is Nothing) Then dest = New v2OverTime()

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23OverTime, dest)

#End Region

    End Function

#End Region

End Class
End Namespace
