' Copies the weekly-timer settings of the V4.2.1 model into the V5.2.1 model, field by field.
' ConvertItem is the entry point. It fills the destination, or creates it when it is Nothing. It
' passes the schedule list to ConvertList and the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Those two also create their target when it is Nothing. All
' members are shared and keep no state, so calls can happen in any order.
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Namespace V421toV521.Admin


    Public Class CWeeklyTimer
        ''' <summary>
        ''' 日時設定->インテリジェント電源用ウィークリータイマーに設定値を格納
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト(V4.2.1)</param>
        ''' <param name="dest">コピー先オブジェクト(V5.2.1)</param>
        ''' <returns>コピー先オブジェクト(V5.2.1)</returns>
        Public Shared Function ConvertItem(ByVal source As Src.CWeeklyTimer, _
                                       ByRef dest As Dst.CWeeklyTimer) As Dst.CWeeklyTimer

            'オブジェクトの存在確認
            If dest Is Nothing Then dest = New Dst.CWeeklyTimer()

            '設定値をコピー
            With dest
                .IsEnable = source.IsEnable
                ' Reading Count needs a non-null source list. An empty list produces an empty
                ' collection, which is the same result ConvertList would give. Either way the
                ' destination always gets a new collection rather than reusing the old one.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    '0個なら空のリストを作成
                    .WeeklyTimerSettingList = New Dst.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed as the target, so an existing
                ' object is updated in place. When it is Nothing, a new one is created and
                ' assigned back through the return value. OverTime on the next line works the same
                ' way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two print permissions are copied. The destination Permission object is
                ' written into, not replaced.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With


            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new item per source entry, in the same order. For
        ''' example, three source entries give three items at indexes 0 to 2. Each item gets its
        ''' enable flag, week and on/off times.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Src.Parameter.CWeeklyTimerSettingCollection) As Dst.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New Dst.Parameter.CWeeklyTimerSettingCollection
            Dim tempDestItem As Dst.Parameter.CWeeklyTimerSetting

            ' With an empty list the loop runs from 0 to -1 and does nothing, which returns an
            ' empty collection.
            For i = 0 To (sourceList.Count - 1)
                tempDestItem = New Dst.Parameter.CWeeklyTimerSetting
                'ここでデータ変換
                With tempDestItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' The on and off times are written into the new item's existing OnTime and
                    ' OffTime members. Each copies its enable flag, GMT direction, hour and
                    ' minute.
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


                destList.Add(tempDestItem)
            Next


            Return destList
        End Function

        ''' <summary>
        ''' Copies the lunch-time enable flag and its on and off times into the given target,
        ''' creating the target when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As Src.Parameter.CLunchTime, _
                                             ByRef dest As Dst.Parameter.CLunchTime) As Dst.Parameter.CLunchTime

            'オブジェクトの存在確認
            If dest Is Nothing Then dest = New Dst.Parameter.CLunchTime()

            '設定値をコピー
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
        ''' Copies the overtime enable flag, password and password-enable flag unchanged into the
        ''' given target, creating it when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As Src.Parameter.COverTime, _
                                          ByRef dest As Dst.Parameter.COverTime) As Dst.Parameter.COverTime

            'オブジェクトの存在確認
            If dest Is Nothing Then dest = New Dst.Parameter.COverTime()

            '設定値をコピー
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
