' Converts a V422 weekly timer admin setting into its V345 form, copying every field one-to-one.
' ConvertItem is the entry point. It copies the enable flag and rebuilds the per-day list through
' ConvertList. It then passes dest's own lunch-time and overtime objects to ConvertLunchTime and
' ConvertOverTime to be filled in place, and finally copies two print permission flags. Each
' method that takes a ByRef dest allocates it when it is Nothing, so callers may pass either a
' blank or an existing V345 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV345.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest and returns it. A Nothing dest is replaced by a new V345 timer and, because
        ''' it is ByRef, also handed back through the caller's variable. Source and its list,
        ''' LunchTime, OverTime and Permission are read unconditionally, so all of them must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V345.Device.AdminSetting.Permanent.CWeeklyTimer) As V345.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New V345.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' list class can not be empty previous setting will be save
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches replace dest's list outright. An empty source gives a fresh
                    ' empty collection, so entries dest already held are dropped, not merged.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Handing over dest's current LunchTime and OverTime lets the helpers overwrite
                ' those objects in place, creating them only when absent, and the result is stored
                ' back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint carry over, written into the Permission object that
                ' dest already holds.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As V422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim cnt As Integer = 0
            Dim result As New V345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As V345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Indexing from 0 keeps source order, so a three-entry source yields new entries 0 to
            ' 2 in the same order. An empty source makes Count - 1 = -1, which skips the loop and
            ' returns an empty collection.
            For cnt = 0 To sourceList.Count - 1
                item = New V345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(cnt).IsEnable
                    .Week = sourceList.Item(cnt).Week
                    ' On and off times are copied field by field into the new item's OnTime and
                    ' OffTime objects, with hour and minute passed through without range checks.
                    With .OnTime
                        .Enable = sourceList.Item(cnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OnTime.Hour
                        .Minute = sourceList.Item(cnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(cnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OffTime.Hour
                        .Minute = sourceList.Item(cnt).OffTime.Minute
                    End With
                End With
                result.Add(item)
            Next

            Return result
        End Function
        ''' <summary>
        ''' Same pattern as ConvertItem: a Nothing dest is allocated, otherwise its enable flag and
        ''' on/off times are overwritten and the same object is returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V345.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New V345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, password and password-enable flag unchanged, allocating
        ''' dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V345.Device.AdminSetting.Permanent.Parameter.COverTime) As V345.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New V345.Device.AdminSetting.Permanent.Parameter.COverTime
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
