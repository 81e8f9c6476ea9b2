' Copies a v4.22 weekly timer admin setting into its v4.0 counterpart, field by field. ConvertItem
' is the entry point: it sets the on/off flag, rebuilds the per-weekday setting list through
' ConvertList, and hands the lunch-time and overtime sub-objects to ConvertLunchTime and
' ConvertOverTime, reusing the destination's existing sub-objects when present. Each converter
' takes the destination ByRef and creates it when Nothing, so callers may pass Nothing and get a
' fresh object both in their variable and as the return value. Source objects and their nested
' members are read without Nothing checks, so they must all be populated.
Namespace V422toV40.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As dataobjectv422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As dataobjectv40.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As dataobjectv40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a new object created here also replaces the caller's Nothing
            ' variable, not just the return value.
            If dest Is Nothing Then
                dest = New dataobjectv40.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The list is always replaced, never merged: with zero source entries the
                ' destination gets a new empty collection, otherwise a freshly converted one from
                ' ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New dataobjectv40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the destination's current LunchTime lets it be updated in place; if it
                ' is Nothing, ConvertLunchTime creates one and the result is assigned back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already exist before its
                ' two print flags are written.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As dataobjectv422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As dataobjectv40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim CopyCount As Integer = 0
            Dim WeeklyTimerSettingCollection As New dataobjectv40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            ' For a source of 3 settings CopyCount runs 0 to 2, adding one new v4.0 setting per
            ' entry in the same order; an empty source runs no iterations and returns an empty
            ' collection.
            For CopyCount = 0 To sourceList.Count - 1
                Dim WeeklyTimerSetting As New dataobjectv40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With WeeklyTimerSetting
                    .IsEnable = sourceList(CopyCount).IsEnable
                    .Week = sourceList(CopyCount).Week
                    ' OnTime and OffTime are written through the new setting without being created
                    ' here, so they must already exist on a freshly constructed
                    ' CWeeklyTimerSetting.
                    With .OnTime
                        .Enable = sourceList(CopyCount).OnTime.Enable
                        .GmtDirection = sourceList(CopyCount).OnTime.GmtDirection
                        .Hour = sourceList(CopyCount).OnTime.Hour
                        .Minute = sourceList(CopyCount).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(CopyCount).OffTime.Enable
                        .GmtDirection = sourceList(CopyCount).OffTime.GmtDirection
                        .Hour = sourceList(CopyCount).OffTime.Hour
                        .Minute = sourceList(CopyCount).OffTime.Minute
                    End With
                End With
                WeeklyTimerSettingCollection.Add(WeeklyTimerSetting)
            Next

            Return WeeklyTimerSettingCollection
        End Function


        Public Shared Function ConvertLunchTime(ByVal source As dataobjectv422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As dataobjectv40.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As dataobjectv40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New dataobjectv40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As dataobjectv422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As dataobjectv40.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As dataobjectv40.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New dataobjectv40.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as stored, with no conversion between the two formats.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class

End Namespace
