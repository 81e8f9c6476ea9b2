' Copies a V613 weekly-timer admin setting into the V72 object model. ConvertItem is the entry
' point: it fills the destination timer, or creates one if none is given. It hands the schedule
' list to ConvertList, and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime,
' which apply the same fill-or-create pattern to the sub-objects the destination already holds.
' Values are copied field by field without range checks or transformation, so a V613 hour or
' minute reaches V72 unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Imports v72Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports v613Device = DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace V613toV72.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Core1 DataObjectV613 WeeklyTimer convert to DataObjectV72 WeeklyTimer
        ''' </summary>
        ''' <param name="source">The source</param>
        ''' <param name="dest">The dest</param>
        Public Shared Function ConvertItem(ByVal source As v613Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v72Device.AdminSetting.Permanent.CWeeklyTimer) As v72Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new timer is written back to
            ' the caller's variable as well as returned. An existing dest is updated in place, and
            ' its members not set below keep their values.
            If dest Is Nothing Then
                dest = New v72Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                ' IsEnable
                .IsEnable = source.IsEnable

                ' WeeklyTimerSetting List
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches give a list with the source's count, so an empty source yields
                    ' an empty V72 list. Either way the destination's earlier schedule list is
                    ' replaced, never merged.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    ' ConvertList always builds a new collection. LunchTime and OverTime below are
                    ' instead passed dest's current object, which is filled in place, or created
                    ' when it is Nothing and stored back through the ByRef argument and the return
                    ' value.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission List
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Permission is written member by member rather than replaced, so dest must
                ' already hold a Permission object. FaxPrint and PcPrint are the only permission
                ' flags carried over.
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Core1 DataObjectV613 WeeklyTimer List convert to DataObjectV72 WeeklyTimer List
        ''' </summary>
        ''' <param name="sourceList">The source list</param>
        Public Shared Function ConvertList(ByVal sourceList As v613Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v72Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New v72Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Walks the source by index so output order matches input: entries at 0, 1 and 2
            ' become three V72 entries in the same order. sourceList must not be Nothing, and a
            ' count of 0 skips the loop and returns an empty collection.
            For i = 0 To sourceList.Count - 1
                ' A fresh V72 setting is made per entry. Its OnTime and OffTime are filled through
                ' the objects this new setting already holds, so they must exist after
                ' construction.
                Dim weeklyTimerSetting As New v72Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                weeklyTimerSetting.IsEnable = sourceList.Item(i).IsEnable
                weeklyTimerSetting.Week = sourceList.Item(i).Week
                ' OnTime
                With weeklyTimerSetting.OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With

                ' OffTime
                With weeklyTimerSetting.OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With

                destList.Add(weeklyTimerSetting)

            Next
            Return destList
        End Function

        ''' <summary>
        ''' Core1 DataObjectV613 LunchTime convert to DataObjectV72 LunchTime
        ''' </summary>
        ''' <param name="source">The source</param>
        ''' <param name="dest">The dest</param>
        Public Shared Function ConvertLunchTime(ByVal source As v613Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v72Device.AdminSetting.Permanent.Parameter.CLunchTime) As v72Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create pattern as ConvertItem: a Nothing dest is replaced by a new
            ' lunch-time object, otherwise the caller's object is overwritten field by field.
            If dest Is Nothing Then
                dest = New v72Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable

                ' OnTime
                With .OnTime
                    ' The GMT direction travels with the hour and minute; all are copied as they
                    ' stand, with no time-zone arithmetic.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' OffTime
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
        ''' Core1 DataObjectV613 OverTime convert to DataObjectV72 OverTime
        ''' </summary>
        ''' <param name="source">The source</param>
        ''' <param name="dest">The dest</param>
        Public Shared Function ConvertOverTime(ByVal source As v613Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v72Device.AdminSetting.Permanent.Parameter.COverTime) As v72Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v72Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password is copied unchanged along with its enable flags.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest
        End Function


    End Class
End Namespace
