' Converts a weekly timer configuration from the V511s data objects into the V66 ones. ConvertItem
' is the entry point. It fills a destination timer, creating one when the caller passes Nothing,
' and rebuilds the per-day setting list through ConvertList. It hands the lunch-time and overtime
' parts to ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create pattern.
' Values are copied field for field with no range checks or transformation, so whatever the source
' holds reaches the V66 object unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent

Namespace V511stoV66.Admin
    Public Class CWeeklyTimer

#Region "Convert Item"

        ''' <summary>
        ''' 週ごとタイマーをUnityV511sデータからUnityV66データに変換
        ''' </summary>
        ''' <param name="source">Unity V511s WeeklyTimer object</param>
        ''' <param name="dest">Unity V66 WeeklyTimer object</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created timer is also written back to the caller's
            ' variable, not just returned.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch leaves a brand-new collection on dest, so settings dest already
                ' held are replaced rather than merged. The source list must not be Nothing, since
                ' Count is read without a check.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime and OverTime objects of dest are passed in so they are
                ' filled in place. The helpers create new ones only when these are Nothing, and
                ' the result is assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object dest already holds, and just the two print
                ' flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 週ごとタイマー設定リストをUnityV511sデータからUnityV66データに変換
        ''' </summary>
        ''' <param name="sourceList">Unity V511s WeeklyTimer List object</param>
        Public Shared Function ConvertList(sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim _WeeklyTimerSettingCollectionDest As New CWeeklyTimerSettingCollection
            Dim _W As CWeeklyTimerSetting
            ' Builds one new V66 setting per source entry in index order, so a list of 7 entries
            ' yields 7 settings at positions 0 to 6. An empty list yields an empty collection.
            For i As Integer = 0 To sourceList.Count - 1
                _W = New CWeeklyTimerSetting
                With _W
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are filled inside the objects the new setting already
                    ' holds. Each keeps its own enable flag, GMT direction, hour and minute.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With

                End With
                _WeeklyTimerSettingCollectionDest.Add(_W)
            Next
            Return _WeeklyTimerSettingCollectionDest
        End Function

        ''' <summary>
        ''' 昼休み時間をUnityV511sデータからUnityV66データに変換
        ''' </summary>
        ''' <param name="source">Unity V511s Lunch Time object</param>
        ''' <param name="dest">Unity V66 Lunch Time object</param>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Uses the same four time fields as ConvertList, copied for both ends of the lunch
                ' break.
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
        ''' 時間外利用許可をUnityV511sデータからUnityV66データに変換
        ''' </summary>
        ''' <param name="source">Unity V511s OverTime object</param>
        ''' <param name="dest">Unity V66 OverTime object</param>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
            End If
            With dest
                ' The password and its enable flag are copied as independent values, and neither
                ' is checked against the other.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
