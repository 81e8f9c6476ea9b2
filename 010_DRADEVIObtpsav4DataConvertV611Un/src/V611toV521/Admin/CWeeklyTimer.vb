' Converts a V611 weekly timer setting into its V521 counterpart, field by field. ConvertItem
' fills or creates the destination object. It hands the schedule list to ConvertList and the lunch
' and overtime blocks to ConvertLunchTime and ConvertOverTime, and those two also reuse a
' destination object when given one. The destination graph passed down by reference is the only
' shared state, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace V611toV521.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The caller may pass an existing V521 object to update in place, or Nothing. Because
            ' dest is ByRef, a newly created object is also handed back through the argument, not
            ' only returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches install a fresh collection, so any entries already in dest's list
                ' are discarded, and an empty source gives an empty list rather than Nothing. The
                ' source list must not be Nothing, since Count is read unconditionally.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current LunchTime lets the helper update it in place when it exists,
                ' or build a new one when it is Nothing. OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already exist; only the
                ' two print flags are carried over.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With


            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V521 collection with one new setting per source entry, in the same order:
        ''' three source entries at indexes 0..2 give three converted entries at 0..2. An empty
        ''' source yields an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim calender As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                calender = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With calender
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    ' OnTime and OffTime are filled in place, not created, so each new
                    ' CWeeklyTimerSetting must already hold those sub-objects.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With

                list.Add(calender)
            Next i

            Return list
        End Function

        ''' <summary>
        ''' Copies the enable flag and both time points, each with its enable flag, GMT direction,
        ''' hour and minute. The source and its OnTime and OffTime must be non-null.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and its enable flag are copied unchanged, with no translation between the
        ''' two formats.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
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
