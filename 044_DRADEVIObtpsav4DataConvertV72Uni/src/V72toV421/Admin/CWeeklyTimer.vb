' Converts the weekly-timer admin setting from the V72 data objects into the V421 ones.
' ConvertItem is the entry point: it fills a given or new destination, hands the per-day schedule
' list to ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime,
' and copies the remaining fields one by one. The part converters follow one pattern. A Nothing
' destination is created, an existing destination object is written in place, and the same object
' is both stored back through ByRef and returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Namespace V72toV421.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a caller passing Nothing gets the new object back in its own
            ' variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace whatever list dest held before, so old entries never
                ' survive; the empty case just skips ConvertList. Reading Count means
                ' source.WeeklyTimerSettingList must not be Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in so it is updated in place when
                ' it exists, and the result is assigned back so a newly created one is kept;
                ' OverTime on the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Unlike the parts above, Permission is not replaced: the two flags are written
                ' into the object dest already holds, so that object must not be Nothing.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V421 collection with one new item per source entry, in the same order, so
        ''' index i in the result matches index i in the source. The on and off times are written
        ''' into the OnTime and OffTime objects of each freshly constructed item, so the code relies
        ''' on the item constructor creating them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                 As CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim l As New CWeeklyTimerSettingCollection()

            For i = 0 To sourceList.Count - 1

                Dim item As New CWeeklyTimerSetting()
                item.IsEnable = sourceList(i).IsEnable
                item.Week = sourceList(i).Week

                With item
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable()
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour()
                        .Minute = sourceList(i).OnTime.Minute()
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable()
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour()
                        .Minute = sourceList(i).OffTime.Minute()
                    End With
                End With

                l.Add(item)

            Next

            Return l
        End Function

        'add 2010/07/01 start
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As CLunchTime

            ' A missing destination is created here. An existing one keeps its identity, and only
            ' the enable flag and the two times are overwritten.
            If dest Is Nothing Then
                dest = New CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                With .OnTime
                    .Enable = source.OnTime.Enable()
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour()
                    .Minute = source.OnTime.Minute()
                End With

                With .OffTime
                    .Enable = source.OffTime.Enable()
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour()
                    .Minute = source.OffTime.Minute()
                End With

            End With

            Return dest
        End Function
        'add 2010/07/01 end

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As COverTime

            If dest Is Nothing Then
                dest = New COverTime
            End If

            With dest
                ' The password is copied as it stands, with no check or transformation.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
