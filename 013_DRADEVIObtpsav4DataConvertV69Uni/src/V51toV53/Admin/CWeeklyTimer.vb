' Copies a V51 weekly timer setting into its V53 form. ConvertItem fills the destination from the
' source: IsEnable, the per-day list through ConvertList, lunch time through ConvertLunchTime,
' overtime through ConvertOverTime, and the two permission flags. ConvertItem, ConvertLunchTime
' and ConvertOverTime take dest ByRef and create it when it is Nothing. A caller can therefore
' pass Nothing to get a new object, or pass an existing one to have it overwritten in place.
Namespace V51toV53.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' If dest is Nothing, a new instance is created and written back to the caller's variable.
        ''' The same object is also the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination list, so any items already in dest are
                ' dropped. A source list with zero items yields a fresh empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest.LunchTime is passed in so an existing object is updated in
                ' place. If it is Nothing, a new one is created and stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Works the same way as lunch time: an existing OverTime is reused and a missing
                ' one is created.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not created here, so dest must already hold a Permission object or
                ' this will throw.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Builds a new V53 list with one new item per source item, in the same order. The On and
        ''' Off times are written through without being created, so a new V53 setting must already
        ''' contain them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim destItem As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i As Integer = 0 To sourceList.Count - 1
                destItem = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied unchanged, with no range or
                        ' time-zone conversion.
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
                destList.Add(destItem)

            Next

            Return destList
        End Function


        ''' <summary>
        ''' Copies IsEnable and both the On and Off times field by field. dest is created when
        ''' Nothing, and its OnTime and OffTime must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
            'convert LunchTime to New Version
            Return dest
        End Function


        ''' <summary>
        ''' Copies the overtime flags and the password exactly as stored in the V51 object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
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
