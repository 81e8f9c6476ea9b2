' Copies a weekly timer configuration from V53 to V30 member by member. ConvertItem sets the
' enable flag and the two print permissions itself. It delegates the per-day settings to
' ConvertList, the lunch window to ConvertLunchTime and the overtime settings to ConvertOverTime.
' The lunch and overtime helpers fill an existing destination when given one and create one only
' when it is Nothing. ConvertList always builds a new collection.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

Namespace V53toV30.Admin
    ''' <summary>
    ''' CWeeklyTimer
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Permanent.CWeeklyTimer) As Permanent.CWeeklyTimer
            ' Because dest is ByRef, the caller's variable also receives the new timer when it was
            ' Nothing.
            If dest Is Nothing Then
                dest = New Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches install a new collection. Any entries already in dest's list are
                ' therefore replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's own LunchTime is passed in, so it is filled in place when present or
                ' created when Nothing. The return value is assigned back in either case.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' Overtime follows the same fill-or-create rule as the lunch time.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' The existing Permission object is updated rather than replaced, so only FaxPrint
                ' and PcPrint change.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0

            Dim destlist As New Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each source entry produces one new destination entry in the same order. For example,
            ' three source settings run indices 0 to 2 and give a three-entry collection.
            For intIndex = 0 To sourceList.Count - 1
                Dim dest As New Permanent.Parameter.CWeeklyTimerSetting
                dest.IsEnable = sourceList(intIndex).IsEnable
                dest.Week = sourceList(intIndex).Week

                With dest
                    ' Each time point is copied as four members: enable, GMT direction, hour and
                    ' minute. The values are taken without any range checks.
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With
                End With

                destlist.Add(dest)

            Next

            Return destlist

        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Permanent.Parameter.CLunchTime) As Permanent.Parameter.CLunchTime
            ' dest is ByRef, so when a Nothing is replaced by a new lunch time, the caller sees
            ' the new object as well.
            If dest Is Nothing Then
                dest = New Permanent.Parameter.CLunchTime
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
        ''' ConvertOverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Permanent.Parameter.COverTime) As Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as-is, together with its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class
End Namespace
