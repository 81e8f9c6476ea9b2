' Converts V34 weekly timer settings into V50 ones. ConvertItem copies the top-level flags,
' replaces the weekly list with one built by ConvertList, and fills lunch time and overtime
' through ConvertLunchTime and ConvertOverTime, passing dest's current objects so they are updated
' in place. ConvertLunchTime and ConvertOverTime create their target only when none is supplied.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace V34toV50.Admin
    ''' <summary>
    ''' 管理者設定  Timerの変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Timer変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>変換先なしの場合は新たに生成します。</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            'nullと相互の比較は認められていない
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Either branch gives dest a new collection object, so any weekly entries already
                ' on dest are discarded rather than merged. An empty source gives an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's current LunchTime is passed as the target, so an existing object is
                ' overwritten in place. If it is Nothing, a new one is created and assigned back
                ' here. The same applies to OverTime on the next line.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so it must already exist on dest.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Weekly Timer Setting List 週間タイマー設定情報一覧取得を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim in_cnt As Integer = 0

            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' One new V50 setting is built per source entry, in source order. For an empty source
            ' the loop does not run and an empty collection is returned.
            For in_cnt = 0 To source.Count - 1
                Dim add_cWeeklyTimerSetting As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With add_cWeeklyTimerSetting
                    .IsEnable = source.Item(in_cnt).IsEnable
                    .Week = source.Item(in_cnt).Week
                    ' On and off times each copy the enabled flag, GMT direction, hour and minute
                    ' as they are, without range checks.
                    With .OnTime
                        .Enable = source.Item(in_cnt).OnTime.Enable
                        .GmtDirection = source.Item(in_cnt).OnTime.GmtDirection
                        .Hour = source.Item(in_cnt).OnTime.Hour
                        .Minute = source.Item(in_cnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(in_cnt).OffTime.Enable
                        .GmtDirection = source.Item(in_cnt).OffTime.GmtDirection
                        .Hour = source.Item(in_cnt).OffTime.Hour
                        .Minute = source.Item(in_cnt).OffTime.Minute
                    End With
                End With
                ret.Add(add_cWeeklyTimerSetting)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' LunchTime 昼休み設定を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先【省略可】</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'nullと相互の比較は認められていない
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' OnTime and OffTime must already exist on dest, since only their fields are assigned.
            ' This holds for a newly created object only if its type creates them.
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
        ''' OverTime 残業設定を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先【省略可】</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            'nullと相互の比較は認められていない
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password and its enable flag are copied as they are, independently
                ' of each other.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
