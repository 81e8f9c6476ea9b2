' Converts a V511s weekly timer admin setting into the V521 form by copying it field by field.
' ConvertItem is the entry point. It fills the destination in place, or a new one when the caller
' passes Nothing. It hands the per-day schedule list, the lunch time and the overtime parts to
' ConvertList, ConvertLunchTime and ConvertOverTime. The ByRef helpers follow the same pattern, so
' a destination object the caller already holds is updated rather than replaced, while the
' schedule list is rebuilt as a new collection.
Namespace V511stoV521.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, an object created here also reaches the caller's variable, and
        ' the same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The source list must not be Nothing because Count is read. Both branches replace
            ' whatever list dest held, so an empty source gives an empty V521 collection rather
            ' than keeping stale entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime and OverTime are passed ByRef, so existing sub-objects are
            ' filled in place and only a missing one is created; the returned object is assigned
            ' back.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest must already carry one; only the fax and PC
            ' print flags are copied.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V521 collection with one new setting per source entry, in the same order; for
    ''' example three source entries give three items at indexes 0 to 2. Values are copied
    ''' unchanged, including the on and off times with their GMT direction.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                        As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim oItemSource As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim oItemDest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            oItemDest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With oItemDest
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are not created here; the values are written into the objects
                ' the new setting exposes.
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
            oItemSource.Add(oItemDest)
        Next

        Return oItemSource
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, the overtime password and the password's enable flag; the password
    ''' value is carried over unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                    As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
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
