' Converts a weekly on/off timer's administrator settings from the V53 data objects into the V422
' ones. ConvertItem is the entry point: it fills the destination timer, replaces its schedule list
' through ConvertList, and hands the lunch-break and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two helpers follow the same pattern as ConvertItem: the destination is
' passed ByRef, created when it is Nothing, filled, and returned. A caller can therefore update an
' existing V422 object or pass Nothing and use the result. All methods are Shared and keep no
' state between calls.
Namespace V53toV422.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Copies source into dest and returns dest. When dest is Nothing, a new V422 timer is
        ''' created and, because the parameter is ByRef, also handed back through the caller's
        ''' variable. The schedule list is always replaced by a new collection. LunchTime and
        ''' OverTime are converted into whatever objects dest already holds, and the two Permission
        ''' flags are written into dest's existing Permission object. source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                '###################################################
                '設定一覧のコピー
                '###################################################
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list yields a fresh empty collection, which is the same
                    ' result ConvertList would give, so either branch discards the list dest held
                    ' before.
                    .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '###################################################
                '昼休み
                '###################################################
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '###################################################
                '残業モード
                '###################################################
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '###################################################
                '権限
                '###################################################
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Integer = 0
            Dim dest As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Items are appended in source order, so index n of the result matches index n of the
            ' source; a Count of 0 skips the loop and returns an empty collection.
            For idx = 0 To sourceList.Count - 1
                item = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(idx).IsEnable
                    .Week = sourceList(idx).Week
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        ' Enable, GmtDirection, Hour and Minute are copied unchanged for both
                        ' OnTime and OffTime, with no range check and no time adjustment.
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With
                End With
                dest.Add(item)
            Next

            Return dest
        End Function
        ''' <summary>
        ''' ConvertItem passes dest's current LunchTime here, so an existing object is updated in
        ''' place and a missing one is created. IsEnable and the four fields of each of OnTime and
        ''' OffTime are copied unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Uses the same create-if-Nothing pattern as ConvertLunchTime. The password is copied as
        ''' is, together with its enable flag and IsEnable, and no other field of the destination is
        ''' touched.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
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
