' Converts weekly timer settings from V71 to V322. ConvertItem copies the enable flag and installs
' a new schedule collection built by ConvertList. It then hands the lunch-time and overtime parts
' to ConvertLunchTime and ConvertOverTime, passing the destination's current sub-objects so they
' are filled in place or created when missing, and finally copies the two permission flags. Each
' method taking a ByRef dest creates it when it is Nothing and returns that same reference.
Namespace V71toV322.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        ' dInstance only aliases dest; clearing it later does not touch the object that is
        ' returned.
        Dim dInstance As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer = dest

        dInstance.IsEnable = source.IsEnable

        ' Both branches assign a new collection, so any schedule entries already on the
        ' destination are dropped. An empty source gives an empty list, which ConvertList would
        ' also return.
        If source.WeeklyTimerSettingList.Count = 0 Then
            dInstance.WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
            dInstance.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The result is assigned back, so a destination whose LunchTime was Nothing receives the
        ' object created inside ConvertLunchTime; an existing one is filled in place.
        dInstance.LunchTime = ConvertLunchTime(source.LunchTime, dInstance.LunchTime)
        dInstance.OverTime = ConvertOverTime(source.OverTime, dInstance.OverTime)
        ' Permission is not created here; its two flags are written into whatever object the
        ' destination already holds.
        With dInstance.Permission
            .FaxPrint = source.Permission.FaxPrint
            .PcPrint = source.Permission.PcPrint
        End With

        dInstance = Nothing

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim retList As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        ' Each source entry becomes one new entry in the same order; for example three source
        ' settings yield three settings whose On and Off times carry the same Enable,
        ' GmtDirection, Hour and Minute.
        For i = 0 To sourceList.Count - 1
            Dim destItem As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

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

            retList.Add(destItem)
        Next

        Return retList
    End Function

    ''' <summary>
    ''' Same create-or-fill pattern as ConvertItem: the enable flag and both time points are copied
    ''' field by field onto dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        Dim dInstance As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime = dest
        dInstance.IsEnable = source.IsEnable

        With dInstance.OnTime
            .Enable = source.OnTime.Enable
            .GmtDirection = source.OnTime.GmtDirection
            .Hour = source.OnTime.Hour
            .Minute = source.OnTime.Minute
        End With
        With dInstance.OffTime
            .Enable = source.OffTime.Enable
            .GmtDirection = source.OffTime.GmtDirection
            .Hour = source.OffTime.Hour
            .Minute = source.OffTime.Minute
        End With

        dInstance = Nothing

        Return dest
    End Function

    ''' <summary>
    ''' Copies the overtime enable flag, password and password-enable flag unchanged onto dest,
    ''' creating it when Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        Dim dInstance As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime = dest

        dInstance.IsEnable = source.IsEnable
        dInstance.Password = source.Password
        dInstance.IsPasswordEnable = source.IsPasswordEnable
        dInstance = Nothing

        Return dest
    End Function
End Class
End Namespace
