' Copies a V66 weekly power-timer admin setting into the V65 object model. ConvertItem fills a
' destination, creating it when it is Nothing. It hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, and the per-day entries to ConvertList. The lunch-time and
' overtime helpers follow the same pattern as ConvertItem: they reuse a destination object when
' one is passed and create one otherwise. ConvertList always builds a new collection. Each method
' returns the object it filled, so callers can use either the return value or the ByRef variable.
Namespace V66toV65.Admin
    ''' <summary>
    ''' AdminSettingsの変換を担うクラス
    ''' </summary>
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                             ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) _
                             As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object here is also written back to the
            ' caller's variable; an existing destination is updated in place and keeps any fields
            ' this method does not set.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch replaces the destination's previous list; an empty source yields a
                ' fresh empty collection, which is also what ConvertList would return for zero
                ' items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' 初期値
                    .WeeklyTimerSettingList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' 本体のコレクション数は6
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current .LunchTime lets the helper reuse that object; if it is
                ' Nothing, the helper creates one and this assignment stores it.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is not replaced, so dest.Permission must already hold an
                ' object; only the fax and PC print flags are carried over.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                             ) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Index As Integer = 0
            Dim dest_WeeklyTimerSettingList As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim tmpWeeklyTimerSetting As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Order is kept, so source item n becomes item n of the new collection, and a source
            ' with 0 items runs no iterations.
            For Index = 0 To sourceList.Count - 1
                tmpWeeklyTimerSetting = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmpWeeklyTimerSetting
                    .IsEnable = sourceList.Item(Index).IsEnable
                    .Week = sourceList.Item(Index).Week

                    ' Fields are written into the OnTime and OffTime objects the new setting
                    ' already holds, so those objects must exist once the setting is constructed.
                    With .OnTime
                        .Enable = sourceList.Item(Index).OnTime.Enable
                        .GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
                        .Hour = sourceList.Item(Index).OnTime.Hour
                        .Minute = sourceList.Item(Index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(Index).OffTime.Enable
                        .GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
                        .Hour = sourceList.Item(Index).OffTime.Hour
                        .Minute = sourceList.Item(Index).OffTime.Minute
                    End With

                End With
                dest_WeeklyTimerSettingList.Add(tmpWeeklyTimerSetting)

            Next

            Return dest_WeeklyTimerSettingList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as stored, together with its enable flag, with no
                ' transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With


            Return dest

        End Function

    End Class

End Namespace
