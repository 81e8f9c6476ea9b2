' Converts a V71 weekly power timer setting into its V52 form. ConvertItem copies the enable flag
' and the fax and PC print permissions, and rebuilds the per-day list through ConvertList. It
' hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Like
' ConvertItem, those two write into the destination object they are given and create one only when
' it is Nothing.
Namespace V71toV52.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) _
           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer


        ' With a Nothing dest, the caller's ByRef variable is set to the new object as well as
        ' returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches put a new collection on dest, and an empty source gets an empty one,
            ' so entries already on dest are never kept.
            If source.WeeklyTimerSettingList.Count() = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the property ByRef means VB reads the current LunchTime, lets the helper
            ' fill or create it, then writes the result back to the property; the return value is
            ' also assigned to the same property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim tmepList As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Each source entry yields a new V52 setting at the same position, and its on and off
        ' times copy enable, GMT direction, hour and minute field by field.
        For i = 0 To sourceList.Count - 1
            ' The setting is created with New inside the loop, so every pass adds a distinct
            ' object rather than reusing one instance.
            Dim temp As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With temp
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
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
            tmepList.Add(temp)
        Next i

        Return tmepList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' The existing LunchTime passed from ConvertItem is reused when present, so its OnTime and
        ' OffTime objects are filled in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) _
         As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as given, together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
