' Converts the weekly on/off timer settings of a device's admin configuration from the V74 data
' objects to their V40 counterparts. ConvertItem is the entry point. It fills either a
' caller-supplied or a newly created V40 timer, then hands the per-day schedule list, lunch time
' and overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The two single-object
' converters follow the same pattern of create-if-Nothing, fill in place and return dest, so a
' caller may pass an existing object or Nothing.
Namespace V74toV40.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a Nothing passed in through a variable is replaced by the new
        ''' object on the caller's side as well as being returned. Nested objects such as Permission
        ''' are written in place, not created, so dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a new empty V40 collection and a non-empty one is
                ' rebuilt entry by entry, so any entries already on dest are dropped in both
                ' cases.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime to a ByRef parameter makes VB copy it in and
                ' write it back after the call. The returned object is then assigned again, so an
                ' existing lunch-time object is reused when present and created when not; OverTime
                ' on the next line works the same way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection holding one freshly created V40 setting per source entry, in
        ''' source order. A list with a count of zero returns an empty collection, while a Nothing
        ''' list fails on Count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iCnt As Integer = 0
            Dim wolist As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For iCnt = 0 To sourceList.Count - 1
                Dim ts As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ts.IsEnable = sourceList(iCnt).IsEnable
                ts.Week = sourceList(iCnt).Week

                ' The OnTime and OffTime objects must already exist on the new setting because
                ' they are filled, not created. Each gets the same four fields: enable flag, GMT
                ' direction, hour and minute.
                With ts
                    With .OnTime
                        .Enable = sourceList(iCnt).OnTime.Enable
                        .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                        .Hour = sourceList(iCnt).OnTime.Hour
                        .Minute = sourceList(iCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(iCnt).OffTime.Enable
                        .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                        .Hour = sourceList(iCnt).OffTime.Hour
                        .Minute = sourceList(iCnt).OffTime.Minute
                    End With

                End With

                wolist.Add(ts)

            Next

            Return wolist

        End Function

        ''' <summary>
        ''' Copies the enable flag and the start and end times field by field onto dest, creating
        ''' dest only when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime flag together with its password and password-enable flag, moving the
        ''' password value across unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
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
