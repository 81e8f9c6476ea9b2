' Converts v3 weekly timer settings to v4. ConvertItem copies the top-level flags and replaces the
' weekly setting list with a new collection built by ConvertList. It then hands the existing
' LunchTime and OverTime objects to their helpers, which fill them in, or create them when they
' are Nothing.
Namespace V31toV612.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Both branches install a new collection, so any entries a reused dest held are
                ' discarded. The empty case gives the same empty result that ConvertList would
                ' produce.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' .LunchTime is passed ByRef, so a Nothing value is replaced by the object the
                ' helper creates. The return value is also assigned back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds one new v4 setting for each source setting, keeping the source order. Each
        ''' setting carries its enable flag, its week, and an on-time and off-time, each given as an
        ''' enable flag, GMT direction, hour and minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As New v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            For i = 0 To sourceList.Count - 1
                Dim dest As New v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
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
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses dest when it is given and creates it otherwise. It then copies the enable flag
        ''' and both on and off times field by field into dest's existing OnTime and OffTime.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Copies the enable flag, the password and the password-enable flag into dest, creating
        ''' dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
