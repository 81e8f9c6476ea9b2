' Converts a weekly power-timer setting from the V421 data model into the V611 model, field by
' field. ConvertItem is the entry point. It copies the top-level enable flag and the print
' permissions itself, then hands the weekly entries, lunch time and overtime to the other three
' methods and stores their results on the destination. Each converter fills a destination the
' caller supplies, or creates one when it is given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V421toV611.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns dest after filling it. Because dest is ByRef, a variable that holds Nothing in
        ''' the caller is also set to the new object. Only the members assigned below are written.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty collection. In either branch the
                ' destination list is replaced, not merged, so any entries dest already held are
                ' dropped.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime of dest is passed as the target, so an existing object is
                ' reused. ConvertLunchTime creates a new one only when it is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is not replaced; its two print flags are written into the
                ' object that dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V611 collection with one new setting per source entry, in the same index
        ''' order. For example, a source with two entries gives a two-entry result whose first item
        ''' comes from source index 0. Week and each time's GMT direction are converted to String;
        ''' enable flags, hours and minutes are copied as they are.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim j As Integer = 0

            destList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For j = 0 To sourceList.Count - 1 Step 1
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList.Item(j).IsEnable
                    .Week = CType(sourceList.Item(j).Week, String)

                    With .OnTime
                        .Enable = sourceList.Item(j).OnTime.Enable
                        .GmtDirection = CType(sourceList.Item(j).OnTime.GmtDirection, String)
                        .Hour = sourceList.Item(j).OnTime.Hour
                        .Minute = sourceList.Item(j).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(j).OffTime.Enable
                        .GmtDirection = CType(sourceList.Item(j).OffTime.GmtDirection, String)
                        .Hour = sourceList.Item(j).OffTime.Hour
                        .Minute = sourceList.Item(j).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Copies the lunch break's enable flag and its on and off times (enable, GMT direction as
        ''' String, hour, minute) into dest, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = CType(source.OnTime.GmtDirection, String)
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = CType(source.OffTime.GmtDirection, String)
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged;
        ''' dest is created when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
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
