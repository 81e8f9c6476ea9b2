' Copies a V61 weekly-timer admin setting into the V69 object of the same shape, field by field.
' ConvertItem is the entry point: it fills or creates the destination, then passes the per-day
' schedule list, the lunch-time window and the overtime block to ConvertList, ConvertLunchTime and
' ConvertOverTime. The helpers that take a ByRef destination create it when it is Nothing and
' otherwise overwrite it in place, so a caller may pass an existing V69 object or Nothing. The
' source is read without null checks, so each source part must be present.
Namespace V61toV69.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' When dest is Nothing a new instance is created and written back through ByRef, so the
        ''' caller's variable and the return value refer to the same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace whatever list dest held with a new collection; an empty
                ' source list gives an empty V69 collection without calling ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The property is passed ByRef, so a Nothing value is filled with a new object and
                ' assigned back; the returned reference is then stored again, leaving the property
                ' pointing at the converted object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' The existing Permission object on dest is updated in place, so it must already
                ' exist; just FaxPrint and PcPrint are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 collection with one new setting per source entry, in source order; for
        ''' three source entries iCount runs 0 to 2 and three settings are added. Each new setting's
        ''' OnTime and OffTime must exist after construction, since only their fields are assigned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iCount As Integer = 0

            destList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For iCount = 0 To sourceList.Count - 1 Step 1
                Dim tmpSetting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmpSetting
                    .IsEnable = sourceList(iCount).IsEnable
                    .Week = sourceList(iCount).Week
                    With .OnTime
                        .Enable = sourceList(iCount).OnTime.Enable
                        .GmtDirection = sourceList(iCount).OnTime.GmtDirection
                        .Hour = sourceList(iCount).OnTime.Hour
                        .Minute = sourceList(iCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iCount).OffTime.Enable
                        .GmtDirection = sourceList(iCount).OffTime.GmtDirection
                        .Hour = sourceList(iCount).OffTime.Hour
                        .Minute = sourceList(iCount).OffTime.Minute
                    End With
                End With
                destList.Add(tmpSetting)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' <summary>
        ''' Copies the overtime flag, password and password flag unchanged; the password value is
        ''' not transformed here.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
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
