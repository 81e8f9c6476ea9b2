' Converts the V63 weekly-timer admin setting into its V72 counterpart by copying each field
' across. ConvertItem is the entry point: it fills or creates the V72 timer, rebuilds the
' day-setting collection through ConvertList, and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each helper that takes a ByRef dest creates it when it is
' Nothing and returns that same object. A caller can therefore pass an existing V72 object to be
' filled in place, or pass Nothing and use the result. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent

Namespace V63toV72.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Requires source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission to be
    ''' non-null, because they are read without checks; dest.Permission must also exist, since its
    ''' fields are set directly rather than replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            If source.WeeklyTimerSettingList.Count = 0 Then  '0件の場合は１件生成して返してしまう仕様のため、カウント前に判定を行っている
                ' Both branches replace the list outright, so any entries dest already held are
                ' discarded rather than merged with the converted ones.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing dest's current LunchTime lets ConvertLunchTime fill that object in place, or
            ' build a new one when it is Nothing; the returned reference is then stored back, and
            ' OverTime follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim count As Integer = 0
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' Copies by index, so the V72 collection keeps the source order; for example, three source
        ' entries give three new items at positions 0, 1 and 2, while a count of zero skips the
        ' loop and returns an empty collection.
        For count = 0 To sourceList.Count - 1 Step 1
            ' Each item is a new V72 object whose OnTime and OffTime are filled field by field, so
            ' no V63 object ends up referenced from the result.
            Dim item As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            item.IsEnable = sourceList(count).IsEnable
            item.Week = sourceList(count).Week
            With item
                With .OnTime
                    .Enable = sourceList(count).OnTime.Enable
                    .GmtDirection = sourceList(count).OnTime.GmtDirection
                    .Hour = sourceList(count).OnTime.Hour
                    .Minute = sourceList(count).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(count).OffTime.Enable
                    .GmtDirection = sourceList(count).OffTime.GmtDirection
                    .Hour = sourceList(count).OffTime.Hour
                    .Minute = sourceList(count).OffTime.Minute
                End With
                dest.Add(item)
            End With

        Next

        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' The password value is copied unchanged, together with its two enable flags.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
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
