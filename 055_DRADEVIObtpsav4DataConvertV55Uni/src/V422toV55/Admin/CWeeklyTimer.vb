' Converts the weekly timer settings of the V422 administrator data into the V55 form by copying
' them field by field. ConvertItem is the entry point. It fills a destination that is either
' passed in or newly created, builds a new schedule collection through ConvertList, and hands the
' existing lunch and overtime objects to ConvertLunchTime and ConvertOverTime. Those two helpers
' reuse the object they are given or create one when it is Nothing. No value is transformed;
' on/off times, GMT direction, flags and the overtime password are all carried across unchanged.
Imports P55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports P422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent

Namespace V422toV55.Admin
    ''' <summary>
    ''' 週間タイマークラスデータ変換 V422 -> V55
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As P422.CWeeklyTimer, _
                                          ByRef dest As P55.CWeeklyTimer) As P55.CWeeklyTimer
            ' Passing Nothing yields a fresh object; passing an existing one updates it in place.
            ' Because dest is ByRef, the caller's variable also ends up pointing at the returned
            ' object.
            If dest Is Nothing Then
                dest = New P55.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so dest never keeps schedule entries it
                ' held before the call; an empty source simply gives an empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New P55.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime property is passed ByRef, so a missing one is created by
                ' the helper, and the returned object is then assigned back explicitly.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already carry a Permission object;
                ' only the fax and PC print permissions are copied into it.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Listコンバート
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As P422.Parameter.CWeeklyTimerSettingCollection) As P55.Parameter.CWeeklyTimerSettingCollection
            '-----------------------------------------------------------------------------------
            'ローカル変数
            Dim i As Integer = 0
            Dim item As P55.Parameter.CWeeklyTimerSetting = Nothing
            '-----------------------------------------------------------------------------------
            Dim list As New P55.Parameter.CWeeklyTimerSettingCollection
            ' Entries are appended in source order, so index i of the result comes from index i of
            ' the source; a count of zero skips the loop and returns an empty collection.
            For i = 0 To sourceList.Count - 1
                ' Each entry gets its own new object; the nested OnTime and OffTime below are
                ' written into rather than created, so they rely on the constructor supplying
                ' them.
                item = New P55.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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
                list.Add(item)
            Next
            Return list
        End Function
        ''' <summary>
        ''' 昼休み時間コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As P422.Parameter.CLunchTime, _
                                          ByRef dest As P55.Parameter.CLunchTime) As P55.Parameter.CLunchTime
            ' This follows the same reuse-or-create rule as ConvertItem: the OnTime and OffTime of
            ' dest are overwritten in place, and source and both of its time objects must not be
            ' Nothing.
            If dest Is Nothing Then
                dest = New P55.Parameter.CLunchTime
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
        ''' 残業時間コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As P422.Parameter.COverTime, _
                                          ByRef dest As P55.Parameter.COverTime) As P55.Parameter.COverTime
            ' This reuses or creates the destination like the other converters; the password and
            ' its enable flag are copied unchanged alongside the overall enable flag.
            If dest Is Nothing Then
                dest = New P55.Parameter.COverTime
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
