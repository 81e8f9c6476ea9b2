' Converts a V70 weekly timer admin setting into its V72 counterpart, field by field. ConvertItem
' is the entry point. It fills the caller's destination, creating one when that is Nothing, and
' copies the enable flag and print permissions. It rebuilds the per-day setting list through
' ConvertList and hands the lunch-time and overtime blocks to ConvertLunchTime and
' ConvertOverTime. A caller can pass an existing V72 object to have it updated in place, or
' Nothing to get a new one; the same object is also returned.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V70toV72.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object also lands in the caller's variable,
            ' not only in the return value.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces any list already on dest with a new collection, so
                ' earlier V72 entries never survive. An empty source yields an empty collection
                ' without calling ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current V72 sub-objects are passed in so they are updated in place when
                ' present; the helpers allocate new ones only when these are Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced here, so copying onto its members relies on
                ' dest.Permission already existing.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V72 collection with one new setting per source entry, in source order,
        ''' copying the day, the enable flag and the on and off times. A source with 3 entries gives
        ''' a result with 3 entries at indexes 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim WeeklyTimer As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim TempWeeklyTimer As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                TempWeeklyTimer = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                TempWeeklyTimer.IsEnable = sourceList(i).IsEnable
                TempWeeklyTimer.Week = sourceList(i).Week
                ' OnTime and OffTime are filled member by member rather than assigned, so they
                ' must already exist on the new setting object.
                With TempWeeklyTimer.OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With TempWeeklyTimer.OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
                WeeklyTimer.Add(TempWeeklyTimer)
            Next

            Return WeeklyTimer

        End Function

        ''' <summary>
        ''' Copies the enable flag and both time points onto dest, creating dest when it is Nothing;
        ''' existing OnTime and OffTime objects are written into, not replaced.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag and password settings verbatim onto dest, creating dest
        ''' when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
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
