' Turns a V422 weekly timer admin setting into the V53 form. ConvertItem drives the work. It
' copies the top-level flags, rebuilds the day-by-day schedule with ConvertList, and updates the
' lunch-time and over-time parts through ConvertLunchTime and ConvertOverTime. Helpers that take a
' ByRef target reuse an object already present and create one only when the target is Nothing.
' Every value is copied as it is, with no range checking or translation.
Namespace V422toV53.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Returns the filled dest. Since dest is ByRef, a Nothing variable passed by the caller is
    ''' also set to the newly built object. source and all its sub-objects must not be Nothing,
    ''' because their members are read directly.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The schedule list is replaced outright and never merged. An empty source gives a
            ' fresh empty collection, matching what ConvertList returns for zero entries. The
            ' source list must not be Nothing, since its Count is read first.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing LunchTime and OverTime serve as reuse targets. A present object is
            ' updated in place and an absent one is created, and the result is then assigned back
            ' to dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is kept; only its two flags are overwritten in the object dest already
            ' has.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Returns a new collection holding one newly built V53 entry for each source entry, in the
    ''' same order. Two source entries, for instance, mean indices 0 and 1 and two appended entries.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim newCount As Integer = 0
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For newCount = 0 To sourceList.Count - 1
            Dim weeklyTimerSetting As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With weeklyTimerSetting
                .IsEnable = sourceList(newCount).IsEnable
                .Week = sourceList(newCount).Week

                ' The enable flag, GMT direction, hour and minute of each time part are copied
                ' unchanged, so any out-of-range hour or minute is carried over as it is.
                With .OnTime
                    .Enable = sourceList(newCount).OnTime.Enable
                    .GmtDirection = sourceList(newCount).OnTime.GmtDirection
                    .Hour = sourceList(newCount).OnTime.Hour
                    .Minute = sourceList(newCount).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(newCount).OffTime.Enable
                    .GmtDirection = sourceList(newCount).OffTime.GmtDirection
                    .Hour = sourceList(newCount).OffTime.Hour
                    .Minute = sourceList(newCount).OffTime.Minute
                End With
            End With
            dest.Add(weeklyTimerSetting)
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Copies the enable flag and both time parts, building dest only if it is Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Copies the flags and the password unchanged, building dest only if it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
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
