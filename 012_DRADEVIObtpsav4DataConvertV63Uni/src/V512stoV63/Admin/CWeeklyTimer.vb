' Converts a V512s weekly-timer admin setting into its V63 counterpart by copying fields one by
' one. ConvertItem is the entry point: it fills or creates the destination, builds a new weekly
' setting collection through ConvertList, and hands lunch time and overtime to ConvertLunchTime
' and ConvertOverTime. It passes the destination's existing sub-objects to those helpers so they
' are filled in place when present. Each method that takes a ByRef dest both assigns and returns
' it, so a caller passing Nothing gets the new object back through either the argument or the
' return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V512stoV63.Admin
    Public Class CWeeklyTimer
        ''' <param name="source">source container</param>
        ''' <param name="dest">destination container</param>
        ''' <returns>─╫╬╫Ş┼ℐ─╯╩Ó╥┬║ų</returns>
        ''' <remarks>╧╓╙┌┬á╨╛╦½░¾╥┼═º╡─╟Ú╫÷Ş─Ò╤╩¬─┘▓┐╡─·│Õ╟̶┬╡─═╞ó╩║ų╫ã┬╝ÁÒ</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As V512s.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As V63.Device.AdminSetting.Permanent.CWeeklyTimer) As V63.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When dest is Nothing a new V63 object is created, and because dest is ByRef the
            ' caller's variable now refers to it too; an existing dest is updated in place, so
            ' fields not copied below keep their earlier values.
            If dest Is Nothing Then : dest = New V63.Device.AdminSetting.Permanent.CWeeklyTimer : End If
            With dest
                .IsEnable = source.IsEnable

                ' Either branch replaces the destination's list rather than merging into it; for
                ' an empty source ConvertList would give the same empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed so it is reused when present, and the result is
                ' assigned back, so a Nothing lunch time ends up as a new object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced: only the two print flags are written into the
                ' destination's existing Permission object, which therefore has to be non-Nothing
                ' here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V63 collection with one setting per source item, in index order, copying
        ''' the enable flag, week and the enable flag, GMT direction, hour and minute of both the on
        ''' and off times.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim p As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' For an empty list the loop runs 0 To -1, zero times, and an empty collection is
            ' returned.
            For i = 0 To sourceList.Count - 1
                Dim n As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With n
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' The time values are written into the OnTime and OffTime objects that the new
                    ' setting already holds, not into newly created ones.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                p.Add(n)
            Next
            Return p
        End Function
        Public Shared Function ConvertLunchTime( _
             ByVal source As V512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
             ByRef dest As V63.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
             As V63.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Follows the same create-or-reuse rule for dest as ConvertItem, then copies the
            ' enable flag and the on and off times field by field.
            If dest Is Nothing Then : dest = New V63.Device.AdminSetting.Permanent.Parameter.CLunchTime : End If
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
        Public Shared Function ConvertOverTime( _
            ByVal source As V512s.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As V63.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As V63.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the enable flag, the password and the password-enable flag are carried over.
            If dest Is Nothing Then : dest = New V63.Device.AdminSetting.Permanent.Parameter.COverTime : End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
