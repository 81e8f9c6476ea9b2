' Converts a V322 weekly timer setting into its V53 counterpart. ConvertItem handles the top-level
' flag and the print permissions directly, and uses helpers for the nested parts: ConvertList for
' the per-day list, ConvertLunchTime for lunch time and ConvertOverTime for overtime. The per-day
' list is always replaced by a new collection. Lunch time and overtime are updated inside the
' objects dest already holds, and are created only when those are Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent

Namespace V322toV53.Admin
    ''' <summary>
    ''' WEEKLYタイマークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WEEKLYタイマークラス計
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A new timer replaces a Nothing dest and is passed back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both paths assign a new collection, dropping any earlier entries on dest. With
                ' an empty source, ConvertList is not called.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed in so that it is updated in place. If it is
                ' Nothing, the helper makes one and the assignment stores it. The OverTime line
                ' that follows works identically.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; only its print flags change.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' WEEKLYタイマー設定リストコピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each source entry is converted into one new setting appended in the same order, so
            ' for example 7 entries in give 7 entries out.
            For i = 0 To source.Count - 1
                Dim tmp As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmp
                    .IsEnable = source(i).IsEnable
                    .Week = source(i).Week
                    ' On and off times are copied field by field, with hours and minutes passed
                    ' through unchecked.
                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With
                End With
                dest.Add(tmp)
            Next
            Return dest
        End Function
        ''' <summary>
        ''' ランチ時間コピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' An existing lunch-time object is reused, and a new one is created only when it is
            ' Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' 残業時間コピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The password is copied unchanged together with its enable flag.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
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
