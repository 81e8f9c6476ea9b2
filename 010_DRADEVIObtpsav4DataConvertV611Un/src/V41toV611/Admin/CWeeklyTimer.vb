' Converts the V4.1 weekly timer admin setting into its V6.1 counterpart by copying it field by
' field. ConvertItem drives the conversion and hands the day schedule list, lunch time and
' overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The item-level methods take
' the destination ByRef and create it only when it is Nothing. They fill it in place and return
' that same object, so a caller may pass an existing V6.1 object to be overwritten or pass Nothing
' to get a new one.
Imports V41Permanent = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports V611Permanent = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace V41toV611.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V41Permanent.CWeeklyTimer, ByRef dest As V611Permanent.CWeeklyTimer) As V611Permanent.CWeeklyTimer

            ' When the caller supplies an object, it is reused, so any members not assigned below
            ' keep their existing values.
            If dest Is Nothing Then dest = New V611Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gives a fresh empty collection without going through
                ' ConvertList. Both paths give zero entries, and any list already on dest is
                ' replaced either way.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing sub-objects are passed in so that they are updated in place when
                ' present. The result is assigned back to cover the case where they were Nothing
                ' and a new one was created.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V41Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
            Dim destItem As CWeeklyTimerSetting
            ' Builds a new collection with one V6.1 entry per source entry, in the same order. For
            ' a source with 3 entries the loop runs i = 0, 1, 2 and returns 3 entries.
            For i = 0 To sourceList.Count - 1
                destItem = New CWeeklyTimerSetting

                With destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    ' On and off times are copied as four separate fields each, including the GMT
                    ' direction, so no time arithmetic or time zone shifting happens here.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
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

        Public Shared Function ConvertLunchTime(ByVal source As V41Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            If dest Is Nothing Then dest = New CLunchTime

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

        Public Shared Function ConvertOverTime(ByVal source As V41Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            If dest Is Nothing Then dest = New COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
