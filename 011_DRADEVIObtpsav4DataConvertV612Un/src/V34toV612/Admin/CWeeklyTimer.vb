' Converts V34 weekly timer settings into the V612 model. ConvertItem copies the top-level flag
' and replaces the per-day setting list with one built by ConvertList. It then passes dest's own
' LunchTime and OverTime objects to ConvertLunchTime and ConvertOverTime, which fill them in or
' create them when missing. The Permission values are copied last, into dest's existing object.
Namespace V34toV612.Admin

    Public Class CWeeklyTimer

#Region "Public Method"
        ''' <summary>
        ''' 週間タイマーの変換を行います
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer


            ' A Nothing dest is replaced by a new object, which the caller also receives through
            ' the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch assigns a new collection, so any settings dest held before are
                ' discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest's current LunchTime is passed ByRef and the result is assigned back, so a
                ' missing LunchTime is created and an existing one is updated in place.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' OverTime follows the same pattern: created when missing, otherwise updated in
                ' place.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' Permission is written into dest's existing object, so it must not be
                    ' Nothing.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' "週間タイマー詳細設定" コレクションの変換を行います
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intLoop As Integer = 0
            Dim dest As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim temp As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' One new V612 setting is built per source element, in the same order; an empty source
            ' yields an empty collection.
            For intLoop = 0 To source.Count - 1

                temp = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With temp
                    .IsEnable = source(intLoop).IsEnable
                    .Week = source(intLoop).Week

                    ' OnTime and OffTime are written into objects the new setting already holds,
                    ' copying enable flag, GMT direction, hour and minute without any range check.
                    With .OnTime
                        .Enable = source(intLoop).OnTime.Enable
                        .GmtDirection = source(intLoop).OnTime.GmtDirection
                        .Hour = source(intLoop).OnTime.Hour
                        .Minute = source(intLoop).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source(intLoop).OffTime.Enable
                        .GmtDirection = source(intLoop).OffTime.GmtDirection
                        .Hour = source(intLoop).OffTime.Hour
                        .Minute = source(intLoop).OffTime.Minute
                    End With

                End With

                dest.Add(temp)

            Next

            Return dest

        End Function

        ''' <summary>
        ''' ランチタイムの変換を行います
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same ByRef rule as ConvertItem: a Nothing dest is created and handed back to the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                ' dest's OnTime and OffTime sub-objects must already exist, because they are
                ' written into, not created.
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
        ''' オーバータイムの変換を行います
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            ' A Nothing dest is created here and returned through both the ByRef parameter and the
            ' return value.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

#End Region
    End Class

End Namespace
