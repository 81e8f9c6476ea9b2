' Converts a V511s weekly power-timer admin setting into its V69 counterpart. ConvertItem is the
' entry point. It copies the top-level flag, rebuilds the timer list through ConvertList, and
' hands the lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime. Those two
' helpers share ConvertItem's pattern: reuse the destination object if one is passed in, otherwise
' create it, overwrite its fields from the source, and return it. Nothing is kept between calls,
' so the methods can be called in any order.
Namespace V511stoV69.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest from source and returns that same dest instance. Because dest is ByRef, a
        ''' caller passing a Nothing variable gets the newly created object back in that variable as
        ''' well as in the return value. The source and its sub-objects are dereferenced without
        ''' checks, so they must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The timer list is always replaced rather than merged, so an existing dest ends
                ' up with exactly the source entries. An empty source yields a fresh empty V69
                ' collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The dest's current LunchTime is passed in so an existing object is updated in
                ' place. If that object is Nothing, a new one is created and assigned back through
                ' the return value. The same applies to OverTime on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied, into the Permission object dest already
                ' holds. No new Permission object is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 collection with one new setting per source entry, in source index
        ''' order. For example, a three-entry source yields three entries at indexes 0, 1 and 2.
        ''' Each entry's OnTime and OffTime fields are copied one by one: Enable, GmtDirection, Hour
        ''' and Minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iIndex As Integer = 0

            Dim oDesList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For iIndex = 0 To sourceList.Count - 1

                ' A fresh object per iteration keeps each added entry distinct. Reusing one
                ' instance would leave every list slot pointing at the last copied values.
                Dim ots As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With ots
                    .IsEnable = sourceList.Item(iIndex).IsEnable
                    .Week = sourceList.Item(iIndex).Week

                    With .OnTime
                        .Enable = sourceList.Item(iIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OnTime.Hour
                        .Minute = sourceList.Item(iIndex).OnTime.Minute

                    End With

                    With .OffTime
                        .Enable = sourceList.Item(iIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OffTime.Hour
                        .Minute = sourceList.Item(iIndex).OffTime.Minute

                    End With

                End With

                oDesList.Add(ots)

            Next

            Return oDesList

        End Function

        ''' <summary>
        ''' Copies IsEnable plus the Enable, GmtDirection, Hour and Minute fields of both OnTime and
        ''' OffTime. It writes into the existing OnTime and OffTime objects of dest.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password value as-is, and the password-enable flag into
        ''' dest, creating dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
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
