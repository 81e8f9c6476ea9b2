' Converts V322 weekly timer objects to their V23 forms: the weekly timer itself, its setting
' collection, lunch time and overtime. Each method works in two steps. It first builds a V40
' object through the V322toV40 converter, then hands that intermediate result to the V40toV23
' converter. Every method is Shared and keeps no state, so the calls can be made in any order.
Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports fromV40 = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V322toV23.Admin
Public Class CWeeklyTimer

#Region "WeeklyTimer"
    ''' <summary>
    ''' ソースの CWeeklyTimer をコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報</returns>
    ''' <history>2010/10/28 V22移行対応 </history>
    Public Shared Function ConvertItem(ByVal source As fromV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As fromV22.Device.AdminSetting.Permanent.CWeeklyTimer) As fromV22.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The V40 step gets Nothing as its destination, so the intermediate object is whatever
        ' that converter builds. Only the final V23 step writes into the caller's dest.
        Dim my As fromV40.Device.AdminSetting.Permanent.CWeeklyTimer = V322toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' dest is ByRef, so creating it here also hands the new V23 object back through the
        ' caller's variable. The V40toV23 step therefore never receives Nothing as its
        ' destination.
        If dest Is Nothing Then
            dest = New fromV22.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        ' The value returned is whatever V40toV23 returns, not necessarily the dest reference
        ' itself.
        Return V40toV23.Admin.CWeeklyTimer.ConvertItem(my, dest)
    End Function

#End Region
#Region "WeeklyTimerSettingCollection"
    ''' <summary>
    ''' ソースの CWeeklyTimerSettingCollection をコンバートします.
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <returns>コンバート先情報</returns>
    ''' <history>2010/10/28 V22対応 </history>
    Public Shared Function ConvertList(ByVal sourceList As fromV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As fromV22.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' No destination object is involved. The V40 collection built from sourceList goes
        ' straight into the V40toV23 list converter, and its result is returned unchanged.
        Return V40toV23.Admin.CWeeklyTimer.ConvertList(V322toV40.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function
#End Region
#Region "LunchTime"
    ''' <summary>
    ''' ソースの CLunchTime をコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報</returns>
    ''' <history>2010/10/28 V22移行対応 </history>
    Public Shared Function ConvertLunchTime(ByVal source As fromV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As fromV22.Device.AdminSetting.Permanent.Parameter.CLunchTime) As fromV22.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This follows the same pattern as ConvertItem: an intermediate V40 lunch time is built
        ' with no destination.
        Dim my As fromV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = V322toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Creating dest here means a caller passing Nothing still ends up holding a V23 lunch time
        ' object afterwards.
        If dest Is Nothing Then
            dest = New fromV22.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return V40toV23.Admin.CWeeklyTimer.ConvertLunchTime(my, dest)
    End Function
#End Region
#Region "OverTime"
    ''' <summary>
    ''' ソースの COverTime をコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報</returns>
    ''' <history>2010/10/28 V22対応</history>
    Public Shared Function ConvertOverTime(ByVal source As fromV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As fromV22.Device.AdminSetting.Permanent.Parameter.COverTime) As fromV22.Device.AdminSetting.Permanent.Parameter.COverTime
        ' An intermediate V40 overtime object is built with no destination before the V23 step.
        Dim my As fromV40.Device.AdminSetting.Permanent.Parameter.COverTime = V322toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Because dest is ByRef, a Nothing dest is replaced by a new V23 overtime object that is
        ' visible to the caller.
        If dest Is Nothing Then
            dest = New fromV22.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return V40toV23.Admin.CWeeklyTimer.ConvertOverTime(my, dest)
    End Function
#End Region
End Class
End Namespace
