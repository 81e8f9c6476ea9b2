' Converts a V74 weekly timer admin setting into its V71 counterpart by copying field values
' across. ConvertItem drives the conversion. It copies the top-level flag and rebuilds the timer
' setting list through ConvertList. It then hands the lunch and overtime sub-objects to
' ConvertLunchTime and ConvertOverTime and writes the permission flags in place. Each converter
' that takes a ByRef dest fills the V71 object it is given, or creates one when dest is Nothing,
' so callers can update an existing object or start fresh.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V74toV71.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A supplied dest is updated in place. Because dest is ByRef, a newly created object
            ' reaches the caller's variable as well as being returned.
            If (dest Is Nothing) Then

                dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            End If

            With dest

                .IsEnable = source.IsEnable

                ' Both branches end with a fresh collection, so any settings already on dest are
                ' replaced, and an empty source gives an empty list. source.WeeklyTimerSettingList
                ' must not be Nothing, since Count is read.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the existing LunchTime lets the converter fill it in place; a new object
                ' is made only when dest had none. OverTime follows the same rule.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not replaced: its two print flags are written into the Permission
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest

        End Function

        ' Convert WeeklyTimerSettingList 
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intCount As Integer = 0

            Dim destList As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Items are converted in source order, one new V71 setting per source entry. With
            ' Count 0 the range 0 To -1 runs no iterations and an empty collection is returned.
            For intCount = 0 To sourceList.Count - 1
                Dim tempItem As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                tempItem.IsEnable = sourceList.Item(intCount).IsEnable
                tempItem.Week = sourceList.Item(intCount).Week

                With tempItem

                    ' On and off times are copied field by field (enable flag, GMT direction,
                    ' hour, minute) with no range checks, so any hour or minute value passes
                    ' through unchanged.
                    With .OnTime

                        .Enable = sourceList.Item(intCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OnTime.Hour
                        .Minute = sourceList.Item(intCount).OnTime.Minute

                    End With

                    With .OffTime

                        .Enable = sourceList.Item(intCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OffTime.Hour
                        .Minute = sourceList.Item(intCount).OffTime.Minute

                    End With

                End With

                destList.Add(tempItem)

            Next

            Return destList

        End Function

        ' Convert LunchTime  
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same reuse rule as ConvertItem: a supplied object is filled, otherwise a new one is
            ' created.
            If (dest Is Nothing) Then

                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        ' Convert OverTime 
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then

                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            End If

            With dest

                ' The password is copied as is, alongside its enable flag, with no transformation.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest

        End Function

    End Class

End Namespace
