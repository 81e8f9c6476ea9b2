' Copies a V41 weekly timer configuration into its V71 counterpart, field by field. ConvertItem is
' the entry point. It fills or creates the destination, rebuilds the timer-setting list through
' ConvertList, and passes the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those helpers take their destination ByRef, create it when it is Nothing, and
' return the same object. A caller can therefore reuse an existing V71 instance or let one be
' built.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent

Namespace V41toV71.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Every nested part of source is read, so source and its WeeklyTimerSettingList,
        ''' LunchTime, OverTime and Permission must all be set. dest.Permission must already exist
        ''' because only its fields are assigned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V41.CWeeklyTimer, ByRef dest As V71.CWeeklyTimer) As V71.CWeeklyTimer
            If dest Is Nothing Then dest = New V71.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable


                'v2.2041 WeeklyTimerSettinList Null参照ByPass                
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V71.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the property ByRef lets the helper create a new LunchTime when it is
                ' Nothing; otherwise the existing object is updated in place and assigned back,
                ' and OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'v2.2029 「PCプリント可能」と「FAXプリントを可能にする」 ※CS仕様変更対応
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With
            Return dest
        End Function

        'v2.2041 WeeklyTimerSettinList Null参照ByPass 
        Public Shared Function ConvertList(ByVal sourceList As V41.Parameter.CWeeklyTimerSettingCollection) As V71.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim convertedList As New V71.Parameter.CWeeklyTimerSettingCollection
            ' Index order is preserved, so entry i of the result matches entry i of the source; an
            ' empty source yields an empty collection.
            For i = 0 To sourceList.Count - 1
                Dim destList As New V71.Parameter.CWeeklyTimerSetting
                destList.IsEnable = sourceList(i).IsEnable
                destList.Week = sourceList(i).Week
                ' This relies on a newly constructed V71 setting already holding OnTime and
                ' OffTime objects, since only their fields are written here.
                With destList.OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With

                With destList.OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
                convertedList.Add(destList)
            Next i
            Return convertedList
        End Function

        'Permanent.Parameter.CLunchTime
        Public Shared Function ConvertLunchTime(ByVal source As V41.Parameter.CLunchTime, ByRef dest As V71.Parameter.CLunchTime) As V71.Parameter.CLunchTime
            If dest Is Nothing Then dest = New V71.Parameter.CLunchTime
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

        'Permanent.Parameter.COverTime
        Public Shared Function ConvertOverTime(ByVal source As V41.Parameter.COverTime, ByRef dest As V71.Parameter.COverTime) As V71.Parameter.COverTime
            If dest Is Nothing Then dest = New V71.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function

    End Class

End Namespace
