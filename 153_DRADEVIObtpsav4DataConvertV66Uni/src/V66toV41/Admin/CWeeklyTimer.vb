' Converts a V66 weekly power timer setting into its V41 form by copying it field by field.
' ConvertItem is the entry point: it fills the destination object and hands the day-by-day
' schedule list to ConvertList, the lunch break to ConvertLunchTime and the overtime block to
' ConvertOverTime. Each ConvertItem-style helper takes a ByRef destination, creates it when
' Nothing, writes into it in place and returns that same object. ConvertList instead always builds
' a fresh collection. The source and every nested source object are read without Nothing checks,
' so they must all be populated before the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Admin.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Admin.Parameter
Imports KOM = DRADEVIO.bt.psa.v4
Namespace V66toV41.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' Writes into the caller's dest when one is given, so V41 fields this method does not
        ''' touch keep their old values. Because dest is ByRef, a Nothing argument comes back
        ''' holding the new instance, which is also the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace the whole list, so any entries already in dest are dropped
                ' rather than merged. An empty source gives an empty V41 collection instead of a
                ' call to ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing dest's current LunchTime lets the helper reuse that object. A new one is
                ' created only when it is Nothing, and assigning the result back keeps dest
                ' pointing at whichever object was filled.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, and dest's Permission object must already
                ' exist because nothing here creates it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new collection with one new V41 entry per source entry, in the same order. An
        ''' empty source gives an empty collection because the loop 0 To -1 never runs, while a
        ''' Nothing source fails on Count.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim cnt As Integer = 0
            Dim listDest As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For cnt = 0 To sourceList.Count - 1

                WeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With WeeklyTimerSetting
                    .IsEnable = sourceList(cnt).IsEnable
                    .Week = sourceList(cnt).Week

                    ' The on and off times are written into the sub-objects of the newly created
                    ' setting, so those must be non-Nothing straight after construction. Hour,
                    ' Minute and GmtDirection are copied without any range check.
                    With .OnTime
                        .Enable = sourceList(cnt).OnTime.Enable
                        .GmtDirection = sourceList(cnt).OnTime.GmtDirection
                        .Hour = sourceList(cnt).OnTime.Hour
                        .Minute = sourceList(cnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(cnt).OffTime.Enable
                        .GmtDirection = sourceList(cnt).OffTime.GmtDirection
                        .Hour = sourceList(cnt).OffTime.Hour
                        .Minute = sourceList(cnt).OffTime.Minute
                    End With
                End With

                listDest.Add(WeeklyTimerSetting)
            Next

            Return listDest
        End Function

        ''' <summary>
        ''' Follows the same reuse-or-create pattern as ConvertItem, and the on and off times are
        ''' copied field for field exactly as in ConvertList.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The overtime password and its enable flag are copied as they are, with no conversion or
        ''' check.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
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
