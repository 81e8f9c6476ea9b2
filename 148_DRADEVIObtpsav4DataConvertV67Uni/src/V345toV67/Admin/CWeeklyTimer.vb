' Copies a V345 weekly-timer admin setting into the V67 object of the same shape, field by field.
' ConvertItem is the entry point: it sets the enable flag and print permissions itself and passes
' the schedule list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime.
' The methods that take dest ByRef reuse a destination object when one is given, create one only
' when it is Nothing, and return the object they filled. ConvertList always builds a fresh
' collection, so schedule entries already in the destination are replaced, not merged.
Namespace V345toV67.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer,
                                         ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Passing Nothing makes the method create the object; passing an existing one updates
            ' it in place. Because dest is ByRef, the caller's variable also ends up holding the
            ' returned object.
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list still yields a new, empty V67 collection instead of keeping
                ' the old one. The source list must not be Nothing, since Count is read on it.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime of dest are passed ByRef. For a property
                ' argument, Visual Basic writes the value back after the call, and the return
                ' value is then assigned again, so both paths leave the same object in place.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim destList As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Entries are copied in source order, so position n of the result matches position n
            ' of the source; with Count 0 the loop never runs.
            For index = 0 To sourceList.Count - 1
                item = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week

                    ' On and off times are copied member by member, including GmtDirection, with
                    ' no range check on Hour or Minute.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With

                destList.Add(item)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                       ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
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
