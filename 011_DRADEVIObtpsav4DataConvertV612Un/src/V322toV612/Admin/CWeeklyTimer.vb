' Converts V322 time-of-day usage restriction settings into V612 objects. ConvertItem copies the
' enable and permission flags into dest and rebuilds the weekly schedule list through ConvertList.
' It then passes the lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime,
' which fill the existing destination sub-object or create one when it is Nothing.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter


Namespace V322toV612.Admin
    ''' <summary>
    ''' 時間帯による使用制限
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' V322 → V612
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V612.Device.AdminSetting.Permanent.CWeeklyTimer) As V612.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a caller passing Nothing receives the new object.
            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches leave dest with a new collection, and an empty source gives an
                ' empty list. Any schedule entries dest held before are discarded, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest.LunchTime is passed in so it is reused when present. Assigning
                ' the result back stores the object created when it was Nothing; OverTime below
                ' follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    ' Permission is written in place, so dest must already hold a Permission
                    ' object.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 設定リストのコピー
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As V322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim listDest As New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim itemDest As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' One new V612 setting is built per source entry, in index order; for example, seven
            ' source entries give seven new items.
            For i = 0 To source.Count - 1
                itemDest = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With itemDest
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week
                    ' OnTime and OffTime are written into the sub-objects of the freshly
                    ' constructed setting. Hour and minute are copied without range checks.
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With
                End With
                listDest.Add(itemDest)
            Next
            Return listDest

        End Function

        ''' <summary>
        ''' 設定リストのコピー
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As V322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This uses the same ByRef pattern as ConvertItem: it reuses the given object or
            ' creates one, then overwrites its flag and both time points.
            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' 設定リストのコピー
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As V322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V612.Device.AdminSetting.Permanent.Parameter.COverTime) As V612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The overtime password is copied as stored, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function


    End Class
End Namespace
