' Copies a weekly timer setting from the V511s data objects into the V612 ones, field by field.
' ConvertItem is the entry point. It fills or creates the target and rebuilds the day list through
' ConvertList. It then passes the lunch-time and overtime parts, together with the target's
' current sub-objects, to ConvertLunchTime and ConvertOverTime, which fill those objects in place.
' Each of ConvertItem, ConvertLunchTime and ConvertOverTime replaces a Nothing target with a new
' instance, which also reaches the caller through the ByRef parameter, and then returns the filled
' target.
Namespace V511stoV612.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' ウィークリータイマー設定クラスのDataConvert
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先  nullの場合newする</param>
        ''' <returns>コンバート後のクラス</returns>
        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                        ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the new instance created here also replaces the caller's
            ' variable, not only the return value. source itself is never checked, so a Nothing
            ' source throws on its first read.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces any list dest already held, and nothing is merged.
                ' ConvertList on an empty list would also return an empty collection, so both
                ' branches give the same result for zero entries.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing dest's own LunchTime means an existing object is filled in place. Only a
                ' Nothing one is newly created inside ConvertLunchTime, and the same holds for
                ' OverTime on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not recreated. Its two flags are written into whatever Permission
                ' object dest already carries.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            destList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim item As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' One new item is added per source entry, in the same order. For example, seven source
            ' entries give seven items at indexes 0 to 6. An empty source skips the loop and
            ' returns an empty collection.
            For i = 0 To sourceList.Count - 1
                item = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled in the objects the new item already owns,
                    ' copying the enable flag, GMT direction, hour and minute unchanged.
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

        Public Shared Function ConvertLunchTime( _
                        ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                        ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            ' The on and off times are written into the sub-objects dest already holds, so a
            ' reused dest keeps its own OnTime and OffTime instances.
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

        Public Shared Function ConvertOverTime( _
                        ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                        ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied unchanged, with no conversion.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
