' Converts a V4.1 weekly timer admin setting into its V6.1 counterpart by copying values field by
' field. ConvertItem is the entry point: it makes sure a destination exists and rebuilds the timer
' list through ConvertList. It hands the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime, passing the destination's current sub-objects so they are filled in place. The
' nested time and permission objects on the V6.1 side are written into, not created, so the code
' relies on them already being non-null.
Namespace V41toV61.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest when one is given, or a new instance when dest is Nothing, and returns that
        ''' same object. Because dest is ByRef, a caller's Nothing variable also receives the new
        ''' instance. source and its WeeklyTimerSettingList must be non-null, since Count is read
        ''' without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh, empty V6.1 collection. In both branches any
                ' list already on dest is replaced, never merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The LunchTime already on dest is passed ByRef and is also assigned from the
                ' return value, so it is filled in place when present and created when Nothing.
                ' OverTime on the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission must already exist or this
                ' block throws.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V6.1 collection with one entry per source row, in the same order. For
        ''' example, a source of seven entries yields seven entries whose Week and on and off times
        ''' match row for row.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim inRow As Integer = 0
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v61obj As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For inRow = 0 To sourceList.Count - 1
                ' A new setting for each row keeps the entries independent. OnTime and OffTime are
                ' written into the objects the new setting already holds.
                v61obj = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With v61obj
                    .IsEnable = sourceList.Item(inRow).IsEnable
                    .Week = sourceList.Item(inRow).Week
                    With .OnTime
                        .Enable = sourceList.Item(inRow).OnTime.Enable
                        .GmtDirection = sourceList.Item(inRow).OnTime.GmtDirection
                        .Hour = sourceList.Item(inRow).OnTime.Hour
                        .Minute = sourceList.Item(inRow).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(inRow).OffTime.Enable
                        .GmtDirection = sourceList.Item(inRow).OffTime.GmtDirection
                        .Hour = sourceList.Item(inRow).OffTime.Hour
                        .Minute = sourceList.Item(inRow).OffTime.Minute
                    End With
                End With
                dest.Add(v61obj)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Creates dest only when it is Nothing. A caller's existing object is therefore changed in
        ''' place and the same instance is returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Uses the same pattern as ConvertLunchTime, but copies the password and its enable flag
        ''' alongside IsEnable.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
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
