' Converts a weekly timer admin setting from the V512s data objects into the V67 ones. ConvertItem
' fills the destination's enable flag, schedule list, lunch time, overtime and print permissions.
' It hands the schedule list to ConvertList, and the lunch time and overtime to ConvertLunchTime
' and ConvertOverTime. Those two helpers, like ConvertItem, take a ByRef destination that may be
' Nothing. They create it when it is missing and update an existing one in place, so the caller's
' variable and the return value refer to the same filled object.
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Namespace V512stoV67.Admin
Public Class CWeeklyTimer


    ''' <summary>
    ''' 端末設定の変換 
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先(null可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As V512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V67.Device.AdminSetting.Permanent.CWeeklyTimer) As V67.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A missing destination is created here; because dest is ByRef, the caller's variable also
        ' ends up pointing at this new object.
        If dest Is Nothing Then
            dest = New V67.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest

            .IsEnable = source.IsEnable

            ' Either branch replaces the destination's list with a new collection, so any entries
            ' already in dest are dropped rather than merged; an empty source simply yields an
            ' empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else

                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed in so it is reused when present and
            ' created by the helper when Nothing; OverTime on the next line follows the same
            ' pattern.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest.Permission must already hold an object
            ' before these two flags are written.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' ウィークリータイマー一覧の変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(sourceList As V512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iLoopIdx As Integer = 0
        Dim colDest As V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim itemDest As V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        colDest = New V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' One new setting is built per source entry in index order, so the result has the same
        ' count and order as sourceList; a source with zero entries returns an empty collection.
        For iLoopIdx = 0 To sourceList.Count - 1

            itemDest = New V67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With itemDest
                .IsEnable = sourceList(iLoopIdx).IsEnable
                .Week = sourceList(iLoopIdx).Week
                ' The on and off times are written field by field into the OnTime and OffTime
                ' objects of the new setting, including the GMT direction alongside hour and
                ' minute.
                With .OnTime
                    .Enable = sourceList(iLoopIdx).OnTime.Enable
                    .GmtDirection = sourceList(iLoopIdx).OnTime.GmtDirection
                    .Hour = sourceList(iLoopIdx).OnTime.Hour
                    .Minute = sourceList(iLoopIdx).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(iLoopIdx).OffTime.Enable
                    .GmtDirection = sourceList(iLoopIdx).OffTime.GmtDirection
                    .Hour = sourceList(iLoopIdx).OffTime.Hour
                    .Minute = sourceList(iLoopIdx).OffTime.Minute
                End With
            End With

            colDest.Add(itemDest)
        Next iLoopIdx

        Return colDest

    End Function

    ''' <summary>
    ''' ランチタイムの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先(Null可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(source As V512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V67.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V67.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New V67.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' オーバータイムの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先(Null可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(source As V512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V67.Device.AdminSetting.Permanent.Parameter.COverTime) As V67.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V67.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            ' The password and its enable flag are copied unchanged; nothing here validates or
            ' transforms them.
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
