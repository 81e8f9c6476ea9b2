' Converts a V42 weekly timer admin setting into its V63 form, field by field. ConvertItem is the
' entry point: it copies the enable flag, builds the schedule list through ConvertList, then
' passes dest's existing lunch-time and overtime objects to ConvertLunchTime and ConvertOverTime,
' which fill them in place or create them when absent. Each ByRef dest is written back, so a
' caller passing a Nothing variable gets the new object through both the variable and the return
' value. No step checks the source or its nested members for Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device

Namespace V42toV63.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem( _
             ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
             ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer _
        ) As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer


        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source and ConvertList both yield a fresh empty collection, so either
            ' branch replaces dest's previous list and never merges old entries with converted
            ' ones.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing dest's current sub-object lets the helper update it in place; if it is
            ' Nothing the helper creates one and this assignment stores it.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is never created here, so dest.Permission must already be non-null or a
            ' NullReferenceException follows.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds one new setting per source entry in the same order, e.g. a three-entry source gives
    ''' entries 0 to 2 mirroring source entries 0 to 2, and leaves the source list untouched.
    ''' </summary>
    Public Shared Function ConvertList( _
     ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
 ) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destList As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim item As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            item = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are not created here, so a newly constructed
                ' CWeeklyTimerSetting must already hold both objects for these copies to succeed.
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
            destList.Add(item)
        Next
        Return destList
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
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
