' Converts the weekly timer admin settings from the V55 data objects to the V61 ones. ConvertItem
' is the entry point. It fills or creates the V61 timer, passes the per-day setting list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, and
' copies the print permissions itself. The three ByRef functions follow one pattern: they reuse
' the caller's object when one is given, otherwise create one, and return that same object.
Imports v31 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports v27 = DRADEVIO.bt.psa.v4.DataObjectV55
Namespace V55toV61.Admin

Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As v27.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v31.Device.AdminSetting.Permanent.CWeeklyTimer) As v31.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, an object created here is also written back to the caller's
        ' variable, and the same reference is returned at the end.
        If dest Is Nothing Then
            dest = New v31.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gets a fresh empty collection, so the V61 list is never the
            ' source's own instance. The source list must not be Nothing, because Count is read
            ' before any branch.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime of dest is passed in, so it is filled in place when present.
            ' The helper creates one only when it is Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so both dest and source must already hold a
            ' Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection holding one new setting per source entry, in the same index order.
    ''' For example, three source entries give three V61 entries at indexes 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v27.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim dest As New v31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim newItem As v31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            newItem = New v31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With newItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' OnTime and OffTime are written field by field into the objects the new setting
                ' already holds, so the V61 setting's constructor must supply them.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With

            End With

            dest.Add(newItem)
        Next

        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v27.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v31.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New v31.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    Public Shared Function ConvertOverTime(ByVal source As v27.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v31.Device.AdminSetting.Permanent.Parameter.COverTime) As v31.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New v31.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        ' Password is carried over unchanged together with its enable flag.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class

End Namespace
