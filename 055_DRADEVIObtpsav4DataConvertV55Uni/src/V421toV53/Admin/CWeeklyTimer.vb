' Converts a V421 weekly-timer admin setting into its V53 counterpart. ConvertItem is the entry
' point: it fills a V53 object that the caller supplies or that it creates. It hands the per-day
' schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Every helper copies field by field and recalculates nothing, so Week, Hour,
' Minute and GmtDirection must mean the same thing in both object models.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V421toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new object that the caller's
        ''' variable then sees, and the same object is returned. The source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission are read without null checks,
        ''' so none of them may be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The dest list is replaced, never merged. An empty source gives a fresh empty
                ' collection; otherwise ConvertList builds one with the same count and order.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest child is passed in so that it is updated in place when
                ' present. The returned object is assigned back, which also covers the case where
                ' the child was Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are carried over; any other Permission members keep
                ' the values dest already had.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim list As New CWeeklyTimerSettingCollection

            ' Entries are copied index by index, so three source entries give three new items in
            ' the same order. Each new item's OnTime and OffTime are written into rather than
            ' created, so the CWeeklyTimerSetting constructor must provide them.
            For i = 0 To sourceList.Count - 1

                Dim item As New CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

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

                list.Add(item)
            Next
            Return list
        End Function

        ''' <summary>
        ''' Overwrites an existing CLunchTime field by field instead of replacing it, and creates
        ''' one only when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime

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
        ''' Follows the same reuse-or-create rule as ConvertLunchTime; the password is copied
        ''' exactly as stored.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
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
