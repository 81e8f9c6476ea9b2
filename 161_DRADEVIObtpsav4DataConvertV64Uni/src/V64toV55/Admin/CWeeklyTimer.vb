' Converts an administrator weekly-timer setting from the V64 data object into its V55 counterpart
' by copying each field across. ConvertItem is the entry point. It fills a caller-supplied or
' newly created V55 object and rebuilds the day list through ConvertList. It hands the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime, passing the V55 object's current members
' so those are filled in place when present.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V64toV55.Admin
    ''' <summary>
    ''' WeeklyTimer のデータコンバータークラス
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a caller passing Nothing gets the newly created object back in
        ''' its own variable as well as through the return value; a non-Nothing dest keeps any
        ''' fields this method does not write.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                     ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' The V55 list is always replaced, never merged: an empty source gives a fresh
                ' empty collection, otherwise ConvertList builds a new one, so any entries dest
                ' held before are dropped.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing .LunchTime is passed as dest so ConvertLunchTime fills it in place,
                ' creating one only when it is Nothing; the result is assigned back either way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds; this method does not
                ' create it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
         As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim tmpList As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Entries are copied one-to-one in source order; with Count 0 the loop body never runs
            ' and an empty collection is returned.
            For i = 0 To sourceList.Count - 1
                Dim convertedItem As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With convertedItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are the sub-objects the new V55 setting already holds;
                    ' enable, GMT direction, hour and minute are copied as they are, with no range
                    ' checks or time-zone adjustment.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = (sourceList(i).OnTime.Hour)
                        .Minute = (sourceList(i).OnTime.Minute)
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = (sourceList(i).OffTime.Hour)
                        .Minute = (sourceList(i).OffTime.Minute)
                    End With
                End With
                tmpList.Add(convertedItem)

            Next
            Return tmpList
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                     ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
                             ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same fill-or-create pattern as ConvertLunchTime; the password is copied as-is
            ' together with its enable flag.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime()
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
