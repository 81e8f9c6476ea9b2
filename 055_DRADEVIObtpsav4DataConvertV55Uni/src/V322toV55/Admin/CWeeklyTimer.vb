' Copies the weekly timer settings from the 3.2.2 model into the 5.5 model. ConvertItem handles
' the top-level flag and the print permissions. It passes the per-day list to ConvertList, the
' lunch break to ConvertLunchTime and the overtime settings to ConvertOverTime. Each helper that
' takes a dest creates the object when it is Nothing and fills it otherwise, so ConvertItem can
' pass the destination's current sub-objects straight through.
Imports V322 = DRADEVIO.bt.psa.v4
Imports V55 = DRADEVIO.bt.psa.v4

Namespace V322toV55.Admin
    ''' <summary>
    ''' 時間帯機能設定
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Model version 3.2.2　から　5.5へデータコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー先データオブジェクト</param>
        ''' <remarks>アイテムの変換処理</remarks>
        Public Shared Function ConvertItem( _
                        ByVal source As V322.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
                        ByRef dest As V55.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As V55.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A Nothing dest is replaced, and being ByRef, the caller sees the new object; an
            ' existing one is filled in place.
            If dest Is Nothing Then dest = New V55.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The day list is always replaced with a new collection, never merged. An empty
                ' source yields an empty collection, and a non-empty one yields one converted
                ' entry per source entry.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime and OverTime objects of dest are passed in and the result
                ' is assigned back. An existing object is therefore reused, and a missing one is
                ' created by the helper.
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
        ''' Model version 3.2.2 から　5.5へデータコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <remarks>list 変換処理</remarks>
        Public Shared Function ConvertList( _
                        ByVal source As V322.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCounter As Integer = 0
            Dim dest As New V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds each 5.5 setting new and adds it in source order, so index n of the result
            ' matches index n of the source. Week, the enable flags and the on and off times are
            ' copied unchanged, with no check on hour or minute ranges.
            For intCounter = 0 To source.Count - 1
                Dim temp As New V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With temp
                    .IsEnable = source(intCounter).IsEnable
                    .Week = source(intCounter).Week
                    With .OnTime
                        .Enable = source(intCounter).OnTime.Enable
                        .GmtDirection = source(intCounter).OnTime.GmtDirection
                        .Hour = source(intCounter).OnTime.Hour
                        .Minute = source(intCounter).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(intCounter).OffTime.Enable
                        .GmtDirection = source(intCounter).OffTime.GmtDirection
                        .Hour = source(intCounter).OffTime.Hour
                        .Minute = source(intCounter).OffTime.Minute
                    End With
                End With
                dest.Add(temp)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Model version 3.2.2　から　5.5へデータコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー先データオブジェクト</param>
        ''' <remarks>list 変換処理</remarks>
        Public Shared Function ConvertLunchTime( _
                        ByVal source As V322.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                        ByRef dest As V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same create-or-fill rule as ConvertItem. The on and off times copy
            ' Enable, GmtDirection, Hour and Minute field by field into the sub-objects dest
            ' already holds.
            If dest Is Nothing Then dest = New V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Model version 3.2.2　から　5.5へデータコピーする
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー先データオブジェクト</param>
        ''' <remarks>list 変換処理</remarks>
        Public Shared Function ConvertOverTime( _
                        ByVal source As V322.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
                        ByRef dest As V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Creates dest when it is Nothing, then copies the overtime enable flag, the password
            ' and its enable flag unchanged.
            If dest Is Nothing Then dest = New V55.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
