' Copies a weekly on/off timer admin setting from the V512s data model into the V613 model.
' ConvertItem is the entry point. It copies the enable flag and two print permissions itself, and
' hands the day list, lunch-time window and overtime settings to ConvertList, ConvertLunchTime and
' ConvertOverTime. The item converters take a ByRef destination, which they create when it is
' Nothing and otherwise fill in place. ConvertList always builds a new collection. Every value is
' copied field by field without any range or consistency check.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter

Namespace V512stoV613.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' When dest is Nothing a new object is created, and because dest is ByRef the caller's
        ''' variable receives it as well as the return value. Members of an existing dest that are
        ''' not assigned below keep their previous values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches produce a new collection that replaces dest's previous list.
                ' ConvertList would also return an empty collection for a zero-count source, since
                ' its loop runs from 0 to -1 and never executes, so the two branches give the same
                ' result.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed as dest, so an existing object is
                ' filled in place and a missing one is created by ConvertLunchTime. The returned
                ' object is then assigned back to the property.
                .LunchTime = ConvertLunchTime( _
                                source.LunchTime, _
                                .LunchTime)

                .OverTime = ConvertOverTime( _
                                source.OverTime, _
                                .OverTime)

                ' Permission is not created here. Only the FaxPrint and PcPrint flags are written
                ' onto the object dest already holds.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates one new V613 setting per source entry, in the same index order. For example, a
        ''' source with three entries yields a new collection with entries 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim destSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                destSetting.IsEnable = sourceList(i).IsEnable
                destSetting.Week = sourceList(i).Week
                ' OnTime and OffTime are not allocated here. Their four fields are written onto
                ' the objects the new CWeeklyTimerSetting already exposes, and Hour and Minute are
                ' copied unchecked.
                With destSetting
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
                destList.Add(destSetting)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Uses the same reuse-or-create pattern as ConvertItem. It copies the window's enable flag
        ''' and, for both the on and off times, the Enable, GmtDirection, Hour and Minute values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, _
                                       ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Uses the same reuse-or-create pattern. The overtime enable flag, the password and its
        ''' enable flag are copied exactly as given, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, _
                                     ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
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
