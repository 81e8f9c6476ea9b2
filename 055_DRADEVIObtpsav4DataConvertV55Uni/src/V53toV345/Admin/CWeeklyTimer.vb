' Converts a weekly timer admin setting from the V53 data objects into the V345 ones, field by
' field, with no value changed. ConvertItem is the entry point. It sets the top-level flag, passes
' the day-by-day list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, and copies the two permission flags itself. The three ByRef helpers follow one
' pattern: an existing destination object is updated in place, a Nothing one is replaced by a new
' object that the caller also receives, and that same object is returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV345.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when it arrives as Nothing the caller's variable ends up pointing at
        ''' the new object as well as the return value; when it is an existing object, fields this
        ''' method does not set keep their old values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' source and its list must not be Nothing, since Count is read directly; in both
                ' branches the destination list is replaced by a new collection, so any items it
                ' held before are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in so it is reused and updated in
                ' place, and the returned object is written back, which also covers the case where
                ' it was Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, and the destination's Permission object
                ' must already exist because it is not created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new item per source item, in the same order, so a
        ''' source of three settings gives three settings at indexes 0 to 2; an empty source gives
        ''' an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim collIndex As Integer = 0

            destList = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For collIndex = 0 To sourceList.Count - 1

                destItem = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With destItem

                    .IsEnable = sourceList(collIndex).IsEnable
                    .Week = sourceList(collIndex).Week

                    ' The new item is expected to already hold OnTime and OffTime objects; hour
                    ' and minute are copied without any range check, so 7 and 30 stay 7 and 30.
                    With .OnTime
                        .Enable = sourceList(collIndex).OnTime.Enable
                        .GmtDirection = sourceList(collIndex).OnTime.GmtDirection
                        .Hour = sourceList(collIndex).OnTime.Hour
                        .Minute = sourceList(collIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(collIndex).OffTime.Enable
                        .GmtDirection = sourceList(collIndex).OffTime.GmtDirection
                        .Hour = sourceList(collIndex).OffTime.Hour
                        .Minute = sourceList(collIndex).OffTime.Minute
                    End With


                End With
                destList.Add(destItem)
            Next

            Return destList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password string is copied as it is, with no encoding or check, along with the two
        ''' flags.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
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
