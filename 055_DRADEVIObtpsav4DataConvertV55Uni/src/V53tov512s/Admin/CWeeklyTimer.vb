' Copies a weekly timer admin setting from the V53 data objects into the V512s data objects.
' ConvertItem is the entry point. It fills a destination object, using the caller's or a newly
' created one, and rebuilds the schedule list through ConvertList. It hands the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime, passing the destination's current parts
' so they are filled in place or created when absent. Every value is assigned as it is, with no
' checks on hours, minutes or passwords.
Imports DRADEVIO

Namespace V53tov512s.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the new object is written back to the caller's
        ''' variable and also returned. source and its WeeklyTimerSettingList, LunchTime, OverTime
        ''' and Permission are read without Nothing checks, so all of them must exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches install a new collection, so any entries dest already held are
                ' discarded. An empty source gives an empty list directly, and ConvertList would
                ' produce the same result.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's own LunchTime is passed ByRef and is filled in place. If it is
                ' Nothing, ConvertLunchTime creates one, and this assignment stores it on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' dest.Permission is written into without a Nothing check, so the destination
                ' object must already carry one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, in the same index order,
        ''' so a source of 3 entries yields 3 entries in that order. The new setting's OnTime and
        ''' OffTime are written into without being created, so they must exist once the setting is
        ''' constructed.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0

            Dim resList As New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim item As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For index = 0 To sourceList.Count - 1

                item = New DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                resList.Add(item)
            Next

            Return resList
        End Function

        ''' <summary>
        ''' Uses the same ByRef fill-or-create pattern as ConvertItem and copies the enable flag
        ''' plus the enable, GMT direction, hour and minute of both time points.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Uses the same fill-or-create pattern and copies the password and both flags unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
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
