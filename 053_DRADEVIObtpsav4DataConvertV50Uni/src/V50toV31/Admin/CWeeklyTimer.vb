' Converts a weekly on/off timer admin setting from the V50 object model into the V31 one.
' ConvertItem fills the top-level timer. It hands the per-day schedule entries to ConvertList and
' the two sub-settings to ConvertLunchTime and ConvertOverTime, passing the destination's existing
' sub-objects so they are filled in place. Each helper that takes a ByRef destination creates one
' when it is Nothing, so callers may pass Nothing and use the returned object.
Option Strict On
Option Explicit On
Option Infer Off
Namespace V50toV31.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem( _
                                ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer _
                            ) As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, the object created here also replaces the caller's Nothing
            ' variable, and the same object is returned at the end.
            If dest Is Nothing Then dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty V31 collection. In both branches any
                ' list already on dest is replaced, never merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed ByRef, so VB copies it out of the property and
                ' back in. A Nothing value gets a new object from ConvertLunchTime, and the result
                ' is assigned again here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print permissions are copied; the Permission object itself comes
                ' from dest and is not replaced.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        Public Shared Function ConvertList( _
                                ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                            ) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' Builds a new collection with one new V31 entry per source entry, in the same order,
            ' so source item i becomes result item i. A count of zero returns an empty collection.
            Dim destList As New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' On and off times are copied field by field (enable flag, GMT direction,
                    ' hour, minute) with no range checks, so a value such as hour 25 passes
                    ' through unchanged.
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

        Public Shared Function ConvertLunchTime( _
                                ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            ) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' When a LunchTime is supplied it is changed in place rather than replaced, and that
            ' same object is returned.
            If dest Is Nothing Then dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                .OnTime.Enable = source.OnTime.Enable
                .OnTime.GmtDirection = source.OnTime.GmtDirection
                .OnTime.Hour = source.OnTime.Hour
                .OnTime.Minute = source.OnTime.Minute
                .OffTime.Enable = source.OffTime.Enable
                .OffTime.GmtDirection = source.OffTime.GmtDirection
                .OffTime.Hour = source.OffTime.Hour
                .OffTime.Minute = source.OffTime.Minute
            End With

            Return dest
        End Function

        Public Shared Function ConvertOverTime( _
                                ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime _
                            ) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                ' The password is copied as is alongside its enable flag; nothing here ties the
                ' two together.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
