' Copies a V51 weekly timer configuration into the V53 object model field by field, with no value
' changed on the way. ConvertItem is the entry point. It fills a caller-supplied V53 timer or a
' new one, and rebuilds the weekly setting list through ConvertList. It hands the lunch-time and
' overtime parts to ConvertLunchTime and ConvertOverTime, which use the same fill-or-create
' pattern on the child objects the destination already holds. Each helper returns the object it
' filled, so a caller may use either the return value or the ByRef argument.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V51toV53.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef. When it is Nothing, a new instance is created and written back to the
        ''' caller's variable. That same instance is returned, so both refer to one object
        ''' afterwards.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V53.Device.AdminSetting.Permanent.CWeeklyTimer) As V53.Device.AdminSetting.Permanent.CWeeklyTimer

            'インスタンス作成
            If dest Is Nothing Then
                dest = New V53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The weekly list is always replaced with a new collection rather than merged into
                ' the one dest holds. An empty source gives an empty list, and ConvertList would
                ' produce the same result because its loop would not run.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest.LunchTime is passed in, so it is filled in place when present
                ' and created only when Nothing. The result is assigned back so the property holds
                ' whichever object was filled.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; its two print flags are written into the object dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V53 collection holding one new setting per source entry, in the same index
        ''' order, so entry i of the result mirrors entry i of the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                item = New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are not given new objects. Their Enable, GmtDirection,
                    ' Hour and Minute are written into the objects the new setting already
                    ' carries.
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
                dest.Add(item)
            Next

            Return dest

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'インスタンス作成
            If dest Is Nothing Then
                dest = New V53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime flag, the password and the password's enable flag unchanged. As in
        ''' the other helpers, an existing dest is overwritten in place.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V53.Device.AdminSetting.Permanent.Parameter.COverTime) As V53.Device.AdminSetting.Permanent.Parameter.COverTime

            'インスタンス作成
            If dest Is Nothing Then
                dest = New V53.Device.AdminSetting.Permanent.Parameter.COverTime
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
