' Converts V34 weekly power-timer settings to V613. ConvertItem copies the enable flag and the
' permissions, and rebuilds the per-day list through ConvertList. It passes the lunch-time and
' overtime blocks to ConvertLunchTime and ConvertOverTime along with the target's existing
' sub-objects. Those sub-objects are filled in place, or created when they are Nothing.
Namespace V34toV613.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' 曜日別電源設定を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">設定値。Nothing の場合は自動でオブジェクトを作成</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces the target's list with a new collection, so entries on a
                ' reused target are never kept. An empty source yields an empty list that is not
                ' Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The target's current LunchTime and OverTime are passed ByRef and the results are
                ' assigned back. An existing sub-object is therefore updated in place, and a
                ' Nothing one is created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 曜日別電源のパラメータ設定リストを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            ' Each source entry produces one new V613 setting at the same position, so the output
            ' has exactly source.Count entries. An empty source gives an empty collection.
            For i = 0 To source.Count - 1
                Dim weeklyTimerSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                weeklyTimerSetting.IsEnable = source(i).IsEnable
                weeklyTimerSetting.Week = source(i).Week

                With weeklyTimerSetting
                    ' On and off times are copied field by field, including GmtDirection, with no
                    ' conversion of Hour or Minute.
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

                dest.Add(weeklyTimerSetting)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' お昼休みを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">設定値。Nothing の場合は自動でオブジェクトを作成</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' OnTime and OffTime of the target are written in place, so the code relies on them
            ' being present, even on a newly created CLunchTime. source.OnTime and source.OffTime
            ' must be non-Nothing.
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
        ''' 残業時間設定を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">設定値。Nothing の場合は自動でオブジェクトを作成</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password and its enable flag are copied as they are, with no encoding or check.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
