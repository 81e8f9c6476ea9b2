' Converts a V71 weekly timer, including its per-day list, lunch timer, overtime timer and print
' permissions, into V613 form. ConvertItem is the entry point: it fills a caller-supplied target
' or a new one and builds a fresh per-day collection through ConvertList. It hands its own
' LunchTime and OverTime objects to the two helpers, which fill them in place or create them when
' absent. Each of ConvertItem and the two helpers takes its target ByRef and also returns it, so
' callers can use either.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace V71toV613.Admin
    ''' <summary>
    ''' Copies weekly on/off timer settings from the V71 model into the V613 model, field by field.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the new timer created here also reaches the
        ''' caller's variable. Permission is written field by field on dest's existing object, so it
        ''' must already exist there.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest

                '有効/無効
                .IsEnable = source.IsEnable

                'ｵｰﾄｽﾘｰﾌﾟﾀｲﾏｰ設定
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Either branch gives dest a new collection rather than the source's own, and
                    ' an empty source yields an empty one. A Nothing source list throws on the
                    ' Count test.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime goes in so it can be filled in place. If it is Nothing the
                ' helper creates one, and the returned object is stored back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)    '昼休みﾀｲﾏｰ設定

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)    '残業ﾀｲﾏｰ設定

                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the per-day entries by index into a new collection, so source entry i becomes
        ''' result entry i, and an empty source gives an empty result. Each new setting's OnTime and
        ''' OffTime are written in place, so its constructor must supply them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i = 0
            Dim destList As New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For i = 0 To sourceList.Count - 1
                Dim wts As New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With wts
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute

                    End With

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute

                    End With
                End With

                destList.Add(wts)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Fills the given lunch timer, or a new one when it is Nothing, with the enable flag and
        ''' both time points. OnTime and OffTime are written in place, so they must already exist on
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then    '昼休みﾀｲﾏｰ設定
                dest = New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then    '残業ﾀｲﾏｰ設定
                dest = New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as the source holds it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest
        End Function

    End Class

End Namespace
