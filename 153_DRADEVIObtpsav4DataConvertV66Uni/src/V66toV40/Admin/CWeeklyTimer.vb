' Converts a V66 weekly-timer admin setting into its V40 counterpart by copying it field by field.
' ConvertItem is the entry point. It fills the caller's V40 object, creating one when none is
' passed, and rebuilds the timer list through ConvertList. It then hands the lunch-time and
' overtime sub-objects to ConvertLunchTime and ConvertOverTime, which fill them in place. All four
' methods are shared and keep no state, so each can also be called on its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V66toV40.Admin
   Public Class CWeeklyTimer

    ''' <summary>
    ''' WeeklyTimerへ変換
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>クラスメンバー</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so when the caller passes Nothing, the caller's variable ends up holding
        ' the new object that is also returned.
        If (dest Is Nothing) Then
            dest = New DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches assign a fresh collection, so timer entries already in dest are
            ' replaced, never merged; an empty source list gives an empty V40 list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' dest's current LunchTime is passed in, so an existing object is overwritten in place
            ' and a missing one is created; the returned reference is stored back either way, and
            ' OverTime below follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here: FaxPrint and PcPrint are written into whatever
            ' Permission object dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection を V40へコピー
    ''' </summary>
    ''' <param name="sourceList">V66:コピー元</param>
    ''' <returns>V40:コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim idx As Integer = 0
        ' Builds a new V40 collection with one new entry per source entry, in the same index
        ' order, so no entry object is shared with the source.
        Dim dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim target As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For idx = 0 To sourceList.Count - 1
            target = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With target
                .IsEnable = sourceList(idx).IsEnable
                .Week = sourceList(idx).Week

                ' OnTime and OffTime are written into the sub-objects the new V40 entry already
                ' carries; the enable flag, GMT direction, hour and minute are copied unchanged
                ' with no range checks.
                With .OnTime
                    .Enable = sourceList(idx).OnTime.Enable
                    .GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .Hour = sourceList(idx).OnTime.Hour
                    .Minute = sourceList(idx).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(idx).OffTime.Enable
                    .GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .Hour = sourceList(idx).OffTime.Hour
                    .Minute = sourceList(idx).OffTime.Minute
                End With
            End With

            dest.Add(target)
        Next

        Return dest
    End Function

    ''' <summary>
    ''' ランチタイムをコピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Uses the same create-if-Nothing contract as ConvertItem: an existing V40 lunch-time
        ' object is overwritten field by field and returned, so the caller's reference and the
        ' return value point to the same object.
        If (dest Is Nothing) Then
            dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable

            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime を V40へコピー
    ''' </summary>
    ''' <param name="source">V66:コピー元</param>
    ''' <returns>V40:コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Copies the overtime enable flag, the password and the password-enable flag as they are;
        ' the password value is neither altered nor checked.
        If (dest Is Nothing) Then
            dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

   End Class
End Namespace
