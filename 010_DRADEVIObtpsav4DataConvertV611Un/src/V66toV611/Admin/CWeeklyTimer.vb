' Copies an admin weekly-timer setting from the 6.6 data objects into the 6.11 ones, value by
' value. ConvertItem is the entry point: it fills a given or newly created destination and
' replaces its schedule list with one built by ConvertList. It then hands the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime, which fill the existing part or create
' one when it is Nothing. Permission is written in place, so the destination's Permission object
' must already exist. Every read goes straight to the source, so the source and its nested parts
' must not be Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports NewAdminWeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
Imports OldAdminWeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
Imports OldAdminWeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
Imports OldAdminWeeklyContorllerCollection = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports OldAdminLunchTime = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports OldAdminOverTime = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

Namespace V66toV611.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem _
             (ByVal source As OldAdminWeeklyTimer _
             , ByRef dest As NewAdminWeeklyTimer _
             ) As NewAdminWeeklyTimer

            ' dest is ByRef, so an object created here also reaches the caller's variable, and the
            ' same object is returned.
            If dest Is Nothing Then
                dest = New NewAdminWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' Both branches give the destination a new collection, so any list it held before
                ' is dropped; an empty source simply skips the copy loop.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current .LunchTime lets an existing object be filled in place;
                ' assigning the result back matters when it was Nothing and a new one was created.
                .LunchTime = CWeeklyTimer.ConvertLunchTime _
                                (source.LunchTime _
                                , .LunchTime _
                                )

                .OverTime = CWeeklyTimer.ConvertOverTime _
                                (source.OverTime _
                                , .OverTime _
                                )


                ' Only FaxPrint and PcPrint are carried over; other Permission members keep
                ' whatever dest already held.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
                
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new 6.11 collection with one new setting per source item, in source order; for
        ''' zero items the loop (0 To -1) never runs and an empty collection is returned.
        ''' </summary>
        Public Shared Function ConvertList _
            (ByVal sourceList As OldAdminWeeklyContorllerCollection _
            ) As CWeeklyTimerSettingCollection

            Dim iCount As Integer = 0
            Dim _WeeklyTimer As CWeeklyTimerSetting

            Dim outDestList As New CWeeklyTimerSettingCollection()
            Dim iStartIndex As Integer = 0

            For iCount = iStartIndex To sourceList.Count - 1

                ' A new object for each item keeps entries from sharing state in the output list.
                _WeeklyTimer = New CWeeklyTimerSetting
                With _WeeklyTimer

                    .IsEnable = sourceList(iCount).IsEnable
                    .Week = sourceList(iCount).Week

                    ' The With blocks write members of the new setting's own OnTime and OffTime
                    ' objects, so these must be non-Nothing right after construction.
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

                outDestList.Add(_WeeklyTimer)

            Next

            Return outDestList

        End Function

        ''' <summary>
        ''' Copies IsEnable plus Enable, GmtDirection, Hour and Minute of both the on and off times,
        ''' creating dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime _
             (ByVal source As OldAdminLunchTime _
             , ByRef dest As CLunchTime _
             ) As CLunchTime

            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' Only the enable flag, the password and the password-enable flag are copied; other
        ''' COverTime members keep their existing values.
        ''' </summary>
        Public Shared Function ConvertOverTime _
             (ByVal source As OldAdminOverTime _
             , ByRef dest As COverTime _
             ) As COverTime

            If dest Is Nothing Then
                dest = New COverTime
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
