' Converts a weekly timer admin setting from the V64 data objects to the V69 ones by copying
' values field by field. ConvertItem fills the top-level object and hands its parts to the other
' three functions. ConvertList rebuilds the per-day schedule collection, and ConvertLunchTime and
' ConvertOverTime fill the lunch and overtime parts. ConvertItem, ConvertLunchTime and
' ConvertOverTime each take dest ByRef, create it when it is Nothing, fill it in place and also
' return it, so a caller may pass either an existing V69 object or Nothing.
Imports DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V64toV69.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A Nothing dest is replaced by a new object, and because dest is ByRef the caller's
            ' variable then refers to that object too.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is always replaced, never merged. An empty source yields a new
                ' empty collection and any other source gets a new one from ConvertList, so
                ' entries already in dest are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing dest LunchTime is passed in so that it is reused when present.
                ' ConvertLunchTime creates one only when it is Nothing, and the result is assigned
                ' back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                '2016/12/02 #390
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
                '2016/12/02 #390
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 collection with one new setting per source entry, in source order. For
        ''' example, a source with three entries is read at indexes 0, 1 and 2 and yields three
        ''' settings. For an empty source the loop runs zero times and the result is an empty
        ''' collection. The source list is read without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim nCount As Integer = 0

            Dim destList As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            destList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For nCount = 0 To sourceList.Count - 1
                Dim weeklytimer As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With weeklytimer
                    .IsEnable = sourceList(nCount).IsEnable
                    .Week = sourceList(nCount).Week
                    ' The on and off times each copy the same four fields, Enable, GmtDirection,
                    ' Hour and Minute, into the sub-objects of the new setting.
                    With .OnTime
                        .Enable = sourceList(nCount).OnTime.Enable
                        .GmtDirection = sourceList(nCount).OnTime.GmtDirection
                        .Hour = sourceList(nCount).OnTime.Hour
                        .Minute = sourceList(nCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(nCount).OffTime.Enable
                        .GmtDirection = sourceList(nCount).OffTime.GmtDirection
                        .Hour = sourceList(nCount).OffTime.Hour
                        .Minute = sourceList(nCount).OffTime.Minute
                    End With
                End With
                destList.Add(weeklytimer)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password is copied exactly as it is stored in the V64 object, next
                ' to its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
