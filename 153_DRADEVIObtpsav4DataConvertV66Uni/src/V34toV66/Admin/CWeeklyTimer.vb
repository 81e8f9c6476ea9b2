' Converts V34 weekly timer settings to V66. ConvertItem copies the enable and permission flags,
' and it hands the per-day list, lunch-time timer and overtime settings to ConvertList,
' ConvertLunchTime and ConvertOverTime. The per-day list is always rebuilt as a new collection.
' The lunch-time and overtime objects already on dest are filled in place when present and created
' only when missing.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting

Namespace V34toV66.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created timer also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                '週間タイマー
                .IsEnable = source.IsEnable

                ' Both branches replace dest's existing list, so earlier entries are dropped. An
                ' empty source gives an empty new collection, which is the same result ConvertList
                ' would produce for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed so an existing object is reused. The result is
                ' assigned back so a newly created one is kept too.
                .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
                ' Follows the same reuse-or-create pattern as LunchTime.
                .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)

                ' Permission is written into rather than created, so it must already exist on
                ' dest.
                With .Permission

                    .FaxPrint = source.Permission.FaxPrint

                    .PcPrint = source.Permission.PcPrint

                End With
            End With
            Return dest
        End Function

        '''<summary>
        '''リストを変換する
        '''</summary>
        '''<param name="source">変換元</param>
        Public Shared Function ConvertList(source As bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim temp As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


            ' Each source entry becomes a new V66 setting in the same position. Both the on time
            ' and the off time carry their enable flag, GMT direction, hour and minute.
            For i = 0 To source.Count - 1

                temp = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With temp
                    .IsEnable = source(i).IsEnable

                    .Week = source(i).Week

                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With
                End With
                dest.Add(temp)
            Next
            Return dest
        End Function

        '''<summary>
        '''昼休みタイマーを変換する
        '''</summary>
        '''<param name="source">変換元</param>
        Public Shared Function ConvertLunchTime(source As bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Creates the lunch-time object only when the caller has none. Otherwise it overwrites
            ' the existing object's fields.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        '''<summary>
        '''時間外プロダプリントを変換する
        '''</summary>
        '''<param name="source">変換元</param>
        Public Shared Function ConvertOverTime(source As bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Creates the overtime object only when missing. The password and its enable flag are
            ' copied unchanged.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
