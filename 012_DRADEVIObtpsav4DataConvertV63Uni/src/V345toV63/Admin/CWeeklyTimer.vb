' Copies a weekly on/off timer setting from the V345 data object model into the V63 model.
' ConvertItem fills the destination, or creates it when none is given. It hands the schedule list
' to ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, passing
' in the destination's existing sub-objects so they are filled in place. Every helper creates its
' destination only when it is Nothing, copies fields one by one and returns the object it wrote
' to.
Imports CDV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports CDV334 = DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V345toV63.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so an object created here is also seen by the caller, and the return
        ''' value is that same object. source and all its sub-objects must be non-null because each
        ''' one is dereferenced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CDV334.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As CDV63.Device.AdminSetting.Permanent.CWeeklyTimer) As CDV63.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New CDV63.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source gets a new empty collection, the same result ConvertList gives
                ' for zero items. Both branches replace any list dest already held rather than
                ' merging into it.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New CDV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing .LunchTime as the ByRef dest lets the helper fill the existing object;
                ' the assignment then stores that reference, or the new one if it was Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already exist.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection in source order, one new setting object per entry, so three
        ''' source entries give three entries at positions 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CDV334.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CDV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim collection As New CDV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim timerKeySetting As CDV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                timerKeySetting = New CDV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With timerKeySetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled field by field, so a new V63 setting must
                    ' already hold both sub-objects.
                    .OnTime.Enable = sourceList(i).OnTime.Enable
                    .OnTime.GmtDirection = sourceList(i).OnTime.GmtDirection
                    .OnTime.Hour = sourceList(i).OnTime.Hour
                    .OnTime.Minute = sourceList(i).OnTime.Minute
                    .OffTime.Enable = sourceList(i).OffTime.Enable
                    .OffTime.GmtDirection = sourceList(i).OffTime.GmtDirection
                    .OffTime.Hour = sourceList(i).OffTime.Hour
                    .OffTime.Minute = sourceList(i).OffTime.Minute
                End With
                collection.Add(timerKeySetting)
            Next
            Return collection
        End Function

        ''' <summary>
        ''' On and off times are written into the destination's existing sub-objects rather than
        ''' replaced.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CDV334.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CDV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As CDV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New CDV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .OnTime.Enable = source.OnTime.Enable
                .OnTime.GmtDirection = source.OnTime.GmtDirection
                .OnTime.Hour = source.OnTime.Hour
                .OnTime.Minute = source.OnTime.Minute
                .offTime.Enable = source.offTime.Enable
                .offTime.GmtDirection = source.offTime.GmtDirection
                .offTime.Hour = source.offTime.Hour
                .offTime.Minute = source.offTime.Minute
            End With
            Return dest
        End Function

        ''' <summary>
        ''' The password and its enable flag are copied exactly as stored.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As CDV334.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As CDV63.Device.AdminSetting.Permanent.Parameter.COverTime) As CDV63.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New CDV63.Device.AdminSetting.Permanent.Parameter.COverTime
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
