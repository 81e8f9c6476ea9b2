' Converts a V31 weekly timer back to its V30 form. ConvertItem copies the top-level flag and the
' permission bits itself. It hands the per-day schedule, the lunch window and the overtime
' settings to ConvertList, ConvertLunchTime and ConvertOverTime.
Imports SrcPermanent = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DstPermanent = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent

Namespace V31toV30.Admin
    ''' <summary>
    ''' Converts the V31 weekly timer to V30 field by field. The source and each of its
    ''' nested objects must not be Nothing.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Writes into a passed dest, or into a new one returned through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcPermanent.CWeeklyTimer, _
                                    ByRef dest As DstPermanent.CWeeklyTimer) As DstPermanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DstPermanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The schedule list is always replaced by a new collection, so entries already in
                ' dest's list are discarded, not merged.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                ' The existing LunchTime and OverTime objects of dest are handed in so they are
                ' updated in place. If dest holds none, the helpers create them and the assignment
                ' stores the result.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object dest already holds, so dest must have one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new entry for each source entry in the same order, copying the enable flag, the
        ''' day, and both on and off times.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As SrcPermanent.Parameter.CWeeklyTimerSettingCollection) As DstPermanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As New DstPermanent.Parameter.CWeeklyTimerSettingCollection()
            For Each source As SrcPermanent.Parameter.CWeeklyTimerSetting In sourceList
                ' Each entry is a new V30 object whose OnTime and OffTime are filled in place,
                ' with hour and minute copied unchanged and no range check.
                Dim dest As New DstPermanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = source.IsEnable
                    .Week = source.Week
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
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' The same time copy as for the schedule entries; the Enable flag of each time is copied
        ''' separately from the lunch window's own IsEnable.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As SrcPermanent.Parameter.CLunchTime, _
                                      ByRef dest As DstPermanent.Parameter.CLunchTime) As DstPermanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DstPermanent.Parameter.CLunchTime()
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
        ''' The password is copied unchanged together with its enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As SrcPermanent.Parameter.COverTime, _
                                      ByRef dest As DstPermanent.Parameter.COverTime) As DstPermanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DstPermanent.Parameter.COverTime()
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
