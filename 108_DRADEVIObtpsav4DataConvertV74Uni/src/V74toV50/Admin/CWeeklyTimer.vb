' Converts the V74 weekly timer admin setting into the V50 form. ConvertItem is the entry point.
' It fills or creates the V50 timer, rebuilds the schedule list through ConvertList, and hands the
' lunch time and overtime parts to ConvertLunchTime and ConvertOverTime. Those two helpers follow
' the same pattern and create their target only when it is Nothing. Every helper copies fields one
' to one with no value mapping, so field meanings carry over unchanged between the versions.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V74toV50.Admin
    Public Class CWeeklyTimer

#Region "データ変換"
        ''' <summary>
        ''' WeeklyTimerオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                               ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                               ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) _
                             As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The target is created only when it is Nothing, so a caller can pass an existing V50
            ' timer to be filled in place. Because dest is ByRef, the caller's variable also
            ' receives any newly created object.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' The source list is read without a Nothing check, so it must exist. An empty
                ' source gives a fresh empty V50 collection; otherwise ConvertList rebuilds the
                ' list. In both cases dest gets a new collection rather than keeping its old
                ' entries.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current V50 lunch time is passed in so its object is reused when present.
                ' The helper creates one only when it is Nothing, and the returned object is
                ' stored back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '7363用
                Dim dPermission As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CPermission = .Permission
                ' Only FaxPrint and PcPrint are carried over from the source permission. The
                ' permission object is read from dest and is not created here, so it must already
                ' exist.
                With dPermission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' WeeklyTimerSettingオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                              ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                            As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' MaxNum is the last index. A list of 3 gives indices 0 to 2, and an empty list gives
            ' -1, so the loop body never runs and an empty collection is returned.
            Dim MaxNum As Integer = 0
            Dim Count As Integer = 0
            Dim destList As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            MaxNum = sourceList.Count - 1

            For Count = 0 To MaxNum

                ' Each entry is a new V50 setting. Its OnTime and OffTime are filled field by
                ' field without being created, so they must already exist on a newly constructed
                ' setting.
                Dim ds As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ds.IsEnable = sourceList.Item(Count).IsEnable
                ds.Week = sourceList.Item(Count).Week

                With ds

                    With .OnTime
                        .Enable = sourceList.Item(Count).OnTime.Enable
                        .GmtDirection = sourceList.Item(Count).OnTime.GmtDirection
                        .Hour = sourceList.Item(Count).OnTime.Hour
                        .Minute = sourceList.Item(Count).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(Count).OffTime.Enable
                        .GmtDirection = sourceList.Item(Count).OffTime.GmtDirection
                        .Hour = sourceList.Item(Count).OffTime.Hour
                        .Minute = sourceList.Item(Count).OffTime.Minute
                    End With
                End With



                ' Entries are added in source order, so each position in the V50 list matches the
                ' same position in the V74 list.
                destList.Add(ds)

            Next

            Return destList

        End Function

        ''' <summary>
        ''' CLunchTimeオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime( _
                               ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                               ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                             As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                ' Enable, GMT direction, hour and minute are copied unchanged for both the on time
                ' and the off time; no range check or time zone adjustment is done.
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
        ''' COverTimeオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime( _
                              ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                              ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
                            As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                ' The overtime password and its enable flag are copied exactly as stored in the
                ' V74 object.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
