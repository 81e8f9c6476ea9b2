' Converts a weekly timer admin setting from the V345 data model into the V72 model. ConvertItem
' copies the top-level flag and the permission bits itself. It hands the per-day schedule, lunch
' time and overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The item
' converters fill a V72 object the caller supplies, and create one only when given Nothing.
Namespace V345toV72.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a Nothing passed in is replaced by the new object in the caller's
        ''' variable as well as being returned. source and its nested LunchTime, OverTime and
        ''' Permission are read without null checks, so they must be set.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' Either branch gives dest a new collection, so any schedule entries already on
                ' dest are dropped rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the .LunchTime property ByRef lets ConvertLunchTime reuse the existing
                ' V72 object when there is one; a Nothing is replaced by a new object that is
                ' written back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission has to be non-null by this
                ' point.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh V72 collection with one entry per source entry, in the same order; for
        ''' example, a source holding three entries yields three V72 entries, and an empty source
        ''' yields an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' OnTime and OffTime are filled in place, not created, so this relies on a new
                ' CWeeklyTimerSetting already holding both objects.
                Dim dest As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                dest.IsEnable = sourceList(i).IsEnable
                dest.Week = sourceList(i).Week

                With dest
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
                destList.Add(dest)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The nested OnTime and OffTime of dest are written in place and must already exist.
            If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        Public Shared Function ConvertOverTime(source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime flags and password are copied as-is; no field is transformed.
            If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
