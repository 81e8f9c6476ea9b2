' Copies a V612 weekly timer setting into the V401 weekly timer object, field by field.
' ConvertItem drives the work: it copies the enable flag and the print permissions itself, and
' hands the timer list, lunch break and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime. The item converters take the destination ByRef. They create it only when it is
' Nothing, fill it in place and also return it, so a caller can pass an existing object to update
' or Nothing to get a new one.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common


Namespace V612toV401.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' 单个对象转换
    ''' </summary>
    ''' <param name="source">待转换的对象</param>
    ''' <param name="dest">转换后的对象</param>
    ''' <returns>转换后的对象</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Passing Nothing yields a fresh object, and because dest is ByRef the caller's variable
        ' is also set to it. source is read without checks, so it and its sub-objects must not be
        ' Nothing.
        If (dest Is Nothing) Then
            dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Is Empty Keep Default
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list replaces whatever list dest held with a new collection, so
                ' dest's previous entries are dropped on both branches.
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                ' 设置list
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' 午休
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            ' 夜班
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest must already carry a Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function


    ''' <summary>
    ''' CWeeklyTimerSettingCollection转换处理
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

        Dim Index As Integer = 0

        Dim ReturnList As New CWeeklyTimerSettingCollection
        Dim Timer As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Builds a new collection with one V401 setting per source entry, in the same order; an
        ' empty source gives an empty collection.
        For Index = 0 To sourceList.Count - 1
            Timer = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With Timer
                .IsEnable = sourceList(Index).IsEnable
                .Week = sourceList(Index).Week
                ' OnTime and OffTime are filled in place rather than created, so a new
                ' CWeeklyTimerSetting must already hold both.
                With .OnTime
                    .Enable = sourceList(Index).OnTime.Enable
                    .GmtDirection = sourceList(Index).OnTime.GmtDirection
                    .Hour = sourceList(Index).OnTime.Hour
                    .Minute = sourceList(Index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(Index).OffTime.Enable
                    .GmtDirection = sourceList(Index).OffTime.GmtDirection
                    .Hour = sourceList(Index).OffTime.Hour
                    .Minute = sourceList(Index).OffTime.Minute
                End With
            End With
            ReturnList.Add(Timer)
        Next
        Return ReturnList
    End Function

    ''' <summary>
    ''' 午休处理
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

        If (dest Is Nothing) Then
            dest = New CLunchTime
        End If

        With dest

            .IsEnable = source.IsEnable

            ' As with the weekly settings, OnTime and OffTime must already exist on dest.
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
    ''' 夜间处理
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

        If (dest Is Nothing) Then
            dest = New COverTime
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
