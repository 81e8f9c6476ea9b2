' Copies a V66 weekly-timer admin setting into the V64 object model, field by field. ConvertItem
' is the entry point: it fills or creates the destination and hands the weekly schedule entries to
' ConvertList. It passes the lunch-time and overtime sub-objects to ConvertLunchTime and
' ConvertOverTime, then copies the two print permissions itself. Each ByRef dest lets a caller
' pass an existing V64 object to overwrite in place, or Nothing to get a new one, and that same
' object is also returned. No value is reshaped on the way; every member is a straight assignment.
Option Strict On

Namespace V66toV64.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When dest is Nothing a fresh V64 object is created, and because dest is ByRef the
            ' caller's variable now points at it too.
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a new empty V64 collection without calling
                ' ConvertList. Both paths replace whatever list dest already held, and a Nothing
                ' source list fails here on Count.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current .LunchTime as dest lets ConvertLunchTime update that V64
                ' object in place. If it is Nothing a new one is built and assigned back here; the
                ' same holds for OverTime below.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced, only its two print flags are written, so
                ' dest.Permission must already be non-Nothing, and its other members keep their
                ' previous values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V64 collection with one setting per source entry, in source order. For a
        ''' source with 3 entries the loop runs count = 0, 1, 2 and the result holds 3 items.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim count As Integer = 0
            Dim cCarrierInfo As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For count = 0 To sourceList.Count - 1 Step 1
                cCarrierInfo = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With cCarrierInfo
                    .IsEnable = sourceList(count).IsEnable
                    .Week = sourceList(count).Week
                    ' OnTime and OffTime are filled member by member, so this relies on the new
                    ' V64 setting already holding non-Nothing time objects.
                    With .OnTime
                        .Enable = sourceList(count).OnTime.Enable
                        .GmtDirection = sourceList(count).OnTime.GmtDirection
                        .Hour = sourceList(count).OnTime.Hour
                        .Minute = sourceList(count).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(count).OffTime.Enable
                        .GmtDirection = sourceList(count).OffTime.GmtDirection
                        .Hour = sourceList(count).OffTime.Hour
                        .Minute = sourceList(count).OffTime.Minute
                    End With
                End With
                ret.Add(cCarrierInfo)
            Next count

            Return ret
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem; each time is copied as its enable
        ''' flag, GMT direction, hour and minute.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, password and password-enable flag unchanged, creating
        ''' dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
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
