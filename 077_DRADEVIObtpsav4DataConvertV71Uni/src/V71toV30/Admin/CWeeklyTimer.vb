' Converts V7.1 weekly power-timer settings to V3.0 field by field. ConvertItem copies the enable
' flag and rebuilds the weekly list through ConvertList. It fills the lunch-time and overtime
' parts through ConvertLunchTime and ConvertOverTime, passing the existing parts of dest and
' storing what they return. Last it copies the two permission flags. Each helper creates its
' target when it is given Nothing and otherwise overwrites it in place.
Option Strict On
Option Explicit On

Namespace V71toV30.Admin

    ''' <summary>
    ''' 週間タイマ情報
    ''' </summary>
    Public Class CWeeklyTimer

#Region "単一項目"
        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元（V7.1）</param>
        ''' <param name="dest">変換先（V3.0）</param>
        ''' <returns>変換先を返す</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created timer is also handed back through the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                '----月曜日～日曜日----
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches give dest a new collection. An empty source gets a fresh empty
                    ' one, just as ConvertList would return, so any weekly entries dest held
                    ' before are always dropped.
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '----昼休み----
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '----残業時間----
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '----禁止事項設定----
                With .Permission
                    ' Only FaxPrint and PcPrint are copied into the permission settings.
                    .FaxPrint = source.Permission.FaxPrint 'FAX印刷
                    .PcPrint = source.Permission.PcPrint 'PC送信印刷
                End With
            End With
            Return dest
        End Function

        '----月曜日～日曜日----
        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            ' A new collection is returned each time, with items in source order. For example,
            ' seven day entries in the source give seven entries here.
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' A new V3.0 entry is created per source entry. Its OnTime and OffTime objects are
                ' then filled field by field.
                Dim weekTimerItem As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' The Week value is copied as-is, with no remapping between versions.
                weekTimerItem.IsEnable = sourceList(i).IsEnable
                weekTimerItem.Week = sourceList(i).Week

                '----起動時刻----
                With weekTimerItem.OnTime
                    ' Enable, GmtDirection, Hour and Minute are copied unchanged for the start
                    ' time, and the same four are copied for the end time below.
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute

                End With
                '----終了時刻----
                With weekTimerItem.OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute

                End With
                destList.Add(weekTimerItem)

            Next

            Return destList
        End Function
        '----昼休み----
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
             ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' ConvertItem passes its current LunchTime here, so an existing object is overwritten
            ' in place, and a new one is created only when that is Nothing.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                '----起動時刻----
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '----終了時刻----
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest
        End Function

        '----残業時間----
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, _
             ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' As with lunch time, the object passed in from ConvertItem is reused when present.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied unchanged alongside IsEnable.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
