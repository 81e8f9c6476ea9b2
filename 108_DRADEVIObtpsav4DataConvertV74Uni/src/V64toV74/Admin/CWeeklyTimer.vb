' Converts a device's weekly on/off timer admin settings from the V64 data model to the V74 one.
' ConvertItem is the entry point: it fills a caller-supplied or newly created V74 timer. It hands
' the per-entry schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime
' and ConvertOverTime. Those two helpers also fill an existing target when one is passed and
' create one otherwise. Every method copies field by field and reads the source and its nested
' members directly, so all of them must be non-null.
Namespace V64toV74.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The target is created only when none is passed, so a caller can either update an
            ' existing V74 object in place or get a new one; because dest is ByRef, the caller's
            ' variable also receives the new instance.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches give the target a fresh collection, so any entries the target
                ' already held are dropped, and an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the target's own LunchTime lets the helper reuse that object when it is
                ' set, or build one when it is Nothing, before the result is stored back on the
                ' target.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '権限設定
                With .Permission
                    ' Only the two print permissions are copied into the target's existing
                    ' Permission object; any other members it has keep their previous values.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V74 collection with one entry per source entry in the same order, so a
        ''' source with seven entries yields seven entries at indexes 0 to 6.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            destList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For intCount = 0 To sourceList.Count - 1
                Dim destItem As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                destItem.IsEnable = sourceList.Item(intCount).IsEnable
                destItem.Week = sourceList.Item(intCount).Week
                ' The new setting's own OnTime and OffTime objects are filled field by field
                ' rather than replaced, so the V74 setting must already hold them once
                ' constructed.
                With destItem
                    With .OnTime
                        .Enable = sourceList.Item(intCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OnTime.Hour
                        .Minute = sourceList.Item(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(intCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OffTime.Hour
                        .Minute = sourceList.Item(intCount).OffTime.Minute
                    End With
                End With
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and the enable flag, hour, minute and GMT direction of the start
        ''' and end times into an existing or new V74 lunch-time object, then returns that same
        ''' object.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, password and password-enable flag; any other members of
        ''' a passed-in target are left untouched.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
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
