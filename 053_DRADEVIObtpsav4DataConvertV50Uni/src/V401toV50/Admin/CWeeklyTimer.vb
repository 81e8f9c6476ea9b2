' Copies a V401 weekly timer admin setting into the V50 object model. ConvertItem is the entry
' point: it fills the V50 object it is given, or creates one. It hands the per-day timer list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then
' copies the permission flags itself. The three single-object converters share one rule: reuse the
' destination passed in, or create it when Nothing, and return it.
Namespace V401toV50.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fields are copied without validation, so hours, minutes and GMT direction reach V50
        ''' exactly as V401 stored them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a new instance created here also replaces the caller's variable,
            ' not only the return value.
            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Count is read directly, so source.WeeklyTimerSettingList must not be Nothing. An
                ' empty source gives a fresh empty V50 collection and a non-empty one a rebuilt
                ' list. Either way, any list already on dest is discarded.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime is passed in so it is filled in place when present.
                ' Because the property is passed ByRef, VB writes the argument back after the
                ' call, and the return value is assigned again, so both end as the same instance.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; its two print flags are written onto the object dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, in the same index order.
        ''' For example, seven source entries at 0..6 give seven V50 entries at 0..6. The source
        ''' list is only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Int32 = 0
            Dim oNewList As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim oDest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                oDest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With oDest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled field by field on the objects the new setting
                    ' already exposes, with no time or zone conversion.
                    With (.OnTime)
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With (.OffTime)
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With

                End With
                oNewList.Add(oDest)
            Next
            Return oNewList

        End Function

        ''' <summary>
        ''' Uses the same reuse-or-create rule as ConvertItem and copies the enable flag plus both
        ''' on and off times verbatim.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The overtime enable flag, password and password-enable flag are copied as they are.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function

    End Class
End Namespace
