' Converts a version 5.5 weekly timer admin setting into the version 4.0 form, copying each field
' without changing its value. ConvertItem is the entry point: it fills a destination the caller
' supplies, or a new one, and builds its setting list through ConvertList. It hands the lunch-time
' and overtime sub-objects to ConvertLunchTime and ConvertOverTime, which follow the same
' fill-or-create pattern. Each helper returns the object it filled, and ConvertItem assigns that
' result back onto the destination property.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports [Option] = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent

Namespace V55toV40.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer Convert
        ''' </summary>
        ''' <param name="source">WeeklyTimer version 5.5</param>
        ''' <param name="dest">WeeklyTimer version 4.0</param>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As [Option].CWeeklyTimer) As [Option].CWeeklyTimer
            ' Because dest is ByRef, a Nothing argument is replaced by a new object. The caller
            ' sees that object through its own variable, and the same object is returned.
            If dest Is Nothing Then
                dest = New [Option].CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The list is always replaced, never merged, so any settings dest already holds
                ' are dropped. ConvertList would also give an empty collection for zero items, so
                ' both branches yield an empty list when the source has none.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New [Option].Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime ByRef makes Visual Basic copy it in and write it
                ' back after the call. An existing lunch-time object is filled in place and a
                ' missing one is created, and the return value is then assigned to the same
                ' property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax and PC print permission flags are copied, and the Permission object
                ' itself stays the one dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds a new version 4.0 collection with one new setting per source entry, keeping the
        ''' order, so source item 2 becomes destination item 2. Hour, minute and GMT direction are
        ''' copied as they are, with no range check and no time-zone shift.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As [Option].Parameter.CWeeklyTimerSettingCollection
            Dim Loop1 As Integer = 0

            ConvertList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For Loop1 = 0 To sourceList.Count - 1
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(Loop1).IsEnable
                    .Week = sourceList(Loop1).Week
                    ' OnTime and OffTime are not replaced; their members are set on the time
                    ' objects the new setting already holds.
                    With .OnTime
                        .Enable = sourceList(Loop1).OnTime.Enable
                        .GmtDirection = sourceList(Loop1).OnTime.GmtDirection
                        .Hour = sourceList(Loop1).OnTime.Hour
                        .Minute = sourceList(Loop1).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(Loop1).OffTime.Enable
                        .GmtDirection = sourceList(Loop1).OffTime.GmtDirection
                        .Hour = sourceList(Loop1).OffTime.Hour
                        .Minute = sourceList(Loop1).OffTime.Minute
                    End With
                End With
                ConvertList.Add(dest)
            Next Loop1

            Return ConvertList
        End Function

        ''' <summary>
        ''' Copies the lunch-time enable state and both on and off times, member by member, into an
        ''' existing or new version 4.0 object.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password and its enable flag are assigned directly, with no change of form
            ' between versions.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
